<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ThreadClass
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ThreadClass))
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonNewThreadForm = New System.Windows.Forms.Button()
        Me.ListBoxThreads = New System.Windows.Forms.ListBox()
        Me.GroupBoxThreadForms = New System.Windows.Forms.GroupBox()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.GroupBoxThreadForms.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonEdit
        '
        resources.ApplyResources(Me.ButtonEdit, "ButtonEdit")
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonNewThreadForm
        '
        resources.ApplyResources(Me.ButtonNewThreadForm, "ButtonNewThreadForm")
        Me.ButtonNewThreadForm.Name = "ButtonNewThreadForm"
        Me.ButtonNewThreadForm.UseVisualStyleBackColor = True
        '
        'ListBoxThreads
        '
        resources.ApplyResources(Me.ListBoxThreads, "ListBoxThreads")
        Me.ListBoxThreads.FormattingEnabled = True
        Me.ListBoxThreads.Name = "ListBoxThreads"
        Me.ListBoxThreads.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'GroupBoxThreadForms
        '
        resources.ApplyResources(Me.GroupBoxThreadForms, "GroupBoxThreadForms")
        Me.GroupBoxThreadForms.Controls.Add(Me.ButtonRemove)
        Me.GroupBoxThreadForms.Controls.Add(Me.ListBoxThreads)
        Me.GroupBoxThreadForms.Controls.Add(Me.ButtonEdit)
        Me.GroupBoxThreadForms.Controls.Add(Me.ButtonNewThreadForm)
        Me.GroupBoxThreadForms.Name = "GroupBoxThreadForms"
        Me.GroupBoxThreadForms.TabStop = False
        '
        'ButtonRemove
        '
        resources.ApplyResources(Me.ButtonRemove, "ButtonRemove")
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'ThreadClass
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxThreadForms)
        Me.Name = "ThreadClass"
        Me.GroupBoxThreadForms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonNewThreadForm As System.Windows.Forms.Button
    Friend WithEvents ListBoxThreads As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxThreadForms As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
End Class
