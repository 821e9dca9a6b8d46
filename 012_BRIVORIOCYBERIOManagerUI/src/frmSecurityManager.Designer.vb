<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurityManager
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurityManager))
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.CheckBoxSecurityEnabled = New System.Windows.Forms.CheckBox
        Me.ButtonApplyLogIn = New System.Windows.Forms.Button
        Me.ButtonChangePassword = New System.Windows.Forms.Button
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.CustomUltraGridSecurity = New BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
        Me.ContextMenuStripSecurity = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemAddUser = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemsHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStripSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.CheckBoxSecurityEnabled)
        Me.PanelTop.Controls.Add(Me.ButtonApplyLogIn)
        Me.PanelTop.Controls.Add(Me.ButtonChangePassword)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'CheckBoxSecurityEnabled
        '
        resources.ApplyResources(Me.CheckBoxSecurityEnabled, "CheckBoxSecurityEnabled")
        Me.CheckBoxSecurityEnabled.Name = "CheckBoxSecurityEnabled"
        Me.CheckBoxSecurityEnabled.UseVisualStyleBackColor = True
        '
        'ButtonApplyLogIn
        '
        resources.ApplyResources(Me.ButtonApplyLogIn, "ButtonApplyLogIn")
        Me.ButtonApplyLogIn.Name = "ButtonApplyLogIn"
        Me.ButtonApplyLogIn.UseVisualStyleBackColor = True
        '
        'ButtonChangePassword
        '
        resources.ApplyResources(Me.ButtonChangePassword, "ButtonChangePassword")
        Me.ButtonChangePassword.Name = "ButtonChangePassword"
        Me.ButtonChangePassword.UseVisualStyleBackColor = True
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.StatusStrip1)
        Me.PanelBottom.Controls.Add(Me.CustomUltraGridSecurity)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'CustomUltraGridSecurity
        '
        Me.CustomUltraGridSecurity.AutoScrollInDrag = False
        Me.CustomUltraGridSecurity.ContextMenuStrip = Me.ContextMenuStripSecurity
        resources.ApplyResources(Me.CustomUltraGridSecurity, "CustomUltraGridSecurity")
        Me.CustomUltraGridSecurity.Name = "CustomUltraGridSecurity"
        Me.CustomUltraGridSecurity.PageSettings = CType(resources.GetObject("CustomUltraGridSecurity.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGridSecurity.PrintSettings = CType(resources.GetObject("CustomUltraGridSecurity.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'ContextMenuStripSecurity
        '
        Me.ContextMenuStripSecurity.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAddUser, Me.MenuItemSeperator1, Me.MenuItemDelete, Me.MenuItemSeperator2, Me.MenuItemSelectAll, Me.MenuItemInvertSelection, Me.MenuItemSeperator3, Me.MenuItemsHelp, Me.RefreshDataToolStripMenuItem})
        Me.ContextMenuStripSecurity.Name = "ContextMenuStripSecurity"
        resources.ApplyResources(Me.ContextMenuStripSecurity, "ContextMenuStripSecurity")
        '
        'MenuItemAddUser
        '
        resources.ApplyResources(Me.MenuItemAddUser, "MenuItemAddUser")
        Me.MenuItemAddUser.Name = "MenuItemAddUser"
        '
        'MenuItemSeperator1
        '
        Me.MenuItemSeperator1.Name = "MenuItemSeperator1"
        resources.ApplyResources(Me.MenuItemSeperator1, "MenuItemSeperator1")
        '
        'MenuItemDelete
        '
        resources.ApplyResources(Me.MenuItemDelete, "MenuItemDelete")
        Me.MenuItemDelete.Name = "MenuItemDelete"
        '
        'MenuItemSeperator2
        '
        Me.MenuItemSeperator2.Name = "MenuItemSeperator2"
        resources.ApplyResources(Me.MenuItemSeperator2, "MenuItemSeperator2")
        '
        'MenuItemSelectAll
        '
        Me.MenuItemSelectAll.Name = "MenuItemSelectAll"
        resources.ApplyResources(Me.MenuItemSelectAll, "MenuItemSelectAll")
        '
        'MenuItemInvertSelection
        '
        Me.MenuItemInvertSelection.Name = "MenuItemInvertSelection"
        resources.ApplyResources(Me.MenuItemInvertSelection, "MenuItemInvertSelection")
        '
        'MenuItemSeperator3
        '
        Me.MenuItemSeperator3.Name = "MenuItemSeperator3"
        resources.ApplyResources(Me.MenuItemSeperator3, "MenuItemSeperator3")
        '
        'MenuItemsHelp
        '
        resources.ApplyResources(Me.MenuItemsHelp, "MenuItemsHelp")
        Me.MenuItemsHelp.Name = "MenuItemsHelp"
        '
        'RefreshDataToolStripMenuItem
        '
        resources.ApplyResources(Me.RefreshDataToolStripMenuItem, "RefreshDataToolStripMenuItem")
        Me.RefreshDataToolStripMenuItem.Name = "RefreshDataToolStripMenuItem"
        '
        'frmSecurityManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "frmSecurityManager"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStripSecurity.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents CustomUltraGridSecurity As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonApplyLogIn As System.Windows.Forms.Button
    Friend WithEvents ButtonChangePassword As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSecurityEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStripSecurity As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemAddUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemsHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
End Class
