<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCuttingTools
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCuttingTools))
        Me.ComboBoxToolGroups = New System.Windows.Forms.ComboBox
        Me.GroupBoxToolGroups = New System.Windows.Forms.GroupBox
        Me.PanelToolGroups = New System.Windows.Forms.Panel
        Me.Paneltools = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBoxTools = New System.Windows.Forms.GroupBox
        Me.CustomUltraGrid1 = New BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Buttonhelp = New System.Windows.Forms.Button
        Me.GroupBoxToolGroups.SuspendLayout()
        Me.PanelToolGroups.SuspendLayout()
        Me.Paneltools.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxTools.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxToolGroups
        '
        Me.ComboBoxToolGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxToolGroups.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxToolGroups, "ComboBoxToolGroups")
        Me.ComboBoxToolGroups.Name = "ComboBoxToolGroups"
        '
        'GroupBoxToolGroups
        '
        Me.GroupBoxToolGroups.Controls.Add(Me.ComboBoxToolGroups)
        resources.ApplyResources(Me.GroupBoxToolGroups, "GroupBoxToolGroups")
        Me.GroupBoxToolGroups.Name = "GroupBoxToolGroups"
        Me.GroupBoxToolGroups.TabStop = False
        '
        'PanelToolGroups
        '
        Me.PanelToolGroups.Controls.Add(Me.GroupBoxToolGroups)
        resources.ApplyResources(Me.PanelToolGroups, "PanelToolGroups")
        Me.PanelToolGroups.Name = "PanelToolGroups"
        '
        'Paneltools
        '
        Me.Paneltools.Controls.Add(Me.Panel3)
        Me.Paneltools.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.Paneltools, "Paneltools")
        Me.Paneltools.Name = "Paneltools"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBoxTools)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'GroupBoxTools
        '
        Me.GroupBoxTools.Controls.Add(Me.CustomUltraGrid1)
        resources.ApplyResources(Me.GroupBoxTools, "GroupBoxTools")
        Me.GroupBoxTools.Name = "GroupBoxTools"
        Me.GroupBoxTools.TabStop = False
        '
        'CustomUltraGrid1
        '
        Me.CustomUltraGrid1.AutoScrollInDrag = False
        resources.ApplyResources(Me.CustomUltraGrid1, "CustomUltraGrid1")
        Me.CustomUltraGrid1.Name = "CustomUltraGrid1"
        Me.CustomUltraGrid1.PageSettings = CType(resources.GetObject("CustomUltraGrid1.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGrid1.PrintSettings = CType(resources.GetObject("CustomUltraGrid1.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonOK)
        Me.Panel2.Controls.Add(Me.Buttonhelp)
        Me.Panel2.Controls.Add(Me.ButtonCancel)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Buttonhelp
        '
        resources.ApplyResources(Me.Buttonhelp, "Buttonhelp")
        Me.Buttonhelp.Name = "Buttonhelp"
        Me.Buttonhelp.UseVisualStyleBackColor = True
        '
        'frmSelectCuttingTools
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Paneltools)
        Me.Controls.Add(Me.PanelToolGroups)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectCuttingTools"
        Me.GroupBoxToolGroups.ResumeLayout(False)
        Me.PanelToolGroups.ResumeLayout(False)
        Me.Paneltools.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBoxTools.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxToolGroups As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxToolGroups As System.Windows.Forms.GroupBox
    Friend WithEvents PanelToolGroups As System.Windows.Forms.Panel
    Friend WithEvents Paneltools As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxTools As System.Windows.Forms.GroupBox
    Friend WithEvents CustomUltraGrid1 As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Buttonhelp As System.Windows.Forms.Button
End Class
