Namespace TechControls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class TechPage
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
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

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TechPage))
            Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
            Me.ToolStripButtonOK = New System.Windows.Forms.ToolStripButton
            Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton
            Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
            Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
            Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripSplitButton
            Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
            Me.ExpandAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.CollapseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
            Me.ShowHiddenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
            Me.SaveAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SaveAsStepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
            Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SystemDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.SetExpressionEqualToValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.AutoGenerateHelpFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
            Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.ToolStripMenuOpen = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuSave = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuPrint = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripMenuItemEditProperties = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripMenuItemSaveItemAsDefault = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemSaveItemAsStep = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripMenuItemReset = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemSystemDefault = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemSetExpToValue = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripMenuItemCut = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
            Me.ToolStripMenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem
            Me.TechPageControl1 = New BRIVORIO.TechEditor.TechControls.TechPageControl
            Me.ToolStrip1.SuspendLayout()
            Me.ContextMenuStrip1.SuspendLayout()
            CType(Me.TechPageControl1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'ImageList1
            '
            Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
            Me.ImageList1.Images.SetKeyName(0, "closedfolder")
            Me.ImageList1.Images.SetKeyName(1, "enum")
            Me.ImageList1.Images.SetKeyName(2, "enumitem")
            Me.ImageList1.Images.SetKeyName(3, "method")
            Me.ImageList1.Images.SetKeyName(4, "openfolder")
            Me.ImageList1.Images.SetKeyName(5, "class")
            Me.ImageList1.Images.SetKeyName(6, "property")
            '
            'ToolStripButtonOK
            '
            resources.ApplyResources(Me.ToolStripButtonOK, "ToolStripButtonOK")
            Me.ToolStripButtonOK.Name = "ToolStripButtonOK"
            '
            'ToolStripButtonExit
            '
            resources.ApplyResources(Me.ToolStripButtonExit, "ToolStripButtonExit")
            Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
            '
            'ToolStripSeparator2
            '
            Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
            resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
            '
            'HelpToolStripButton
            '
            Me.HelpToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
            resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
            Me.HelpToolStripButton.Name = "HelpToolStripButton"
            '
            'ToolStrip1
            '
            Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOK, Me.ToolStripButtonExit, Me.ToolStripSeparator2, Me.ToolStripDropDownButton1, Me.HelpToolStripButton})
            Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
            resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
            Me.ToolStrip1.Name = "ToolStrip1"
            '
            'ToolStripDropDownButton1
            '
            Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
            Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ToolStripSeparator5, Me.ExpandAllToolStripMenuItem, Me.CollapseAllToolStripMenuItem, Me.ToolStripSeparator4, Me.ShowHiddenToolStripMenuItem, Me.ToolStripMenuItem1, Me.SaveAsDefaultToolStripMenuItem, Me.SaveAsStepToolStripMenuItem, Me.ToolStripMenuItem4, Me.ResetToolStripMenuItem, Me.SystemDefaultToolStripMenuItem, Me.SetExpressionEqualToValueToolStripMenuItem, Me.AutoGenerateHelpFilesToolStripMenuItem})
            resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
            Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
            '
            'OpenToolStripMenuItem
            '
            resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
            Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
            '
            'SaveToolStripMenuItem
            '
            resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
            Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
            '
            'PrintToolStripMenuItem
            '
            resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
            Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
            '
            'ToolStripSeparator5
            '
            Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
            resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
            '
            'ExpandAllToolStripMenuItem
            '
            resources.ApplyResources(Me.ExpandAllToolStripMenuItem, "ExpandAllToolStripMenuItem")
            Me.ExpandAllToolStripMenuItem.Name = "ExpandAllToolStripMenuItem"
            '
            'CollapseAllToolStripMenuItem
            '
            resources.ApplyResources(Me.CollapseAllToolStripMenuItem, "CollapseAllToolStripMenuItem")
            Me.CollapseAllToolStripMenuItem.Name = "CollapseAllToolStripMenuItem"
            '
            'ToolStripSeparator4
            '
            Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
            resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
            '
            'ShowHiddenToolStripMenuItem
            '
            resources.ApplyResources(Me.ShowHiddenToolStripMenuItem, "ShowHiddenToolStripMenuItem")
            Me.ShowHiddenToolStripMenuItem.Name = "ShowHiddenToolStripMenuItem"
            '
            'ToolStripMenuItem1
            '
            Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
            resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
            '
            'SaveAsDefaultToolStripMenuItem
            '
            resources.ApplyResources(Me.SaveAsDefaultToolStripMenuItem, "SaveAsDefaultToolStripMenuItem")
            Me.SaveAsDefaultToolStripMenuItem.Name = "SaveAsDefaultToolStripMenuItem"
            '
            'SaveAsStepToolStripMenuItem
            '
            resources.ApplyResources(Me.SaveAsStepToolStripMenuItem, "SaveAsStepToolStripMenuItem")
            Me.SaveAsStepToolStripMenuItem.Name = "SaveAsStepToolStripMenuItem"
            '
            'ToolStripMenuItem4
            '
            Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
            resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
            '
            'ResetToolStripMenuItem
            '
            resources.ApplyResources(Me.ResetToolStripMenuItem, "ResetToolStripMenuItem")
            Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
            '
            'SystemDefaultToolStripMenuItem
            '
            resources.ApplyResources(Me.SystemDefaultToolStripMenuItem, "SystemDefaultToolStripMenuItem")
            Me.SystemDefaultToolStripMenuItem.Name = "SystemDefaultToolStripMenuItem"
            '
            'SetExpressionEqualToValueToolStripMenuItem
            '
            resources.ApplyResources(Me.SetExpressionEqualToValueToolStripMenuItem, "SetExpressionEqualToValueToolStripMenuItem")
            Me.SetExpressionEqualToValueToolStripMenuItem.Name = "SetExpressionEqualToValueToolStripMenuItem"
            '
            'AutoGenerateHelpFilesToolStripMenuItem
            '
            resources.ApplyResources(Me.AutoGenerateHelpFilesToolStripMenuItem, "AutoGenerateHelpFilesToolStripMenuItem")
            Me.AutoGenerateHelpFilesToolStripMenuItem.Name = "AutoGenerateHelpFilesToolStripMenuItem"
            '
            'ContextMenuStrip1
            '
            Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuOpen, Me.ToolStripMenuSave, Me.ToolStripMenuPrint, Me.ToolStripSeparator1, Me.ToolStripMenuItemEditProperties, Me.ToolStripSeparator3, Me.ToolStripMenuItemSaveItemAsDefault, Me.ToolStripMenuItemSaveItemAsStep, Me.ToolStripSeparator6, Me.ToolStripMenuItemReset, Me.ToolStripMenuItemSystemDefault, Me.ToolStripMenuItemSetExpToValue, Me.ToolStripSeparator7, Me.ToolStripMenuItemCut, Me.ToolStripMenuItemCopy, Me.ToolStripMenuItemPaste, Me.ToolStripMenuItemDelete, Me.ToolStripSeparator8, Me.ToolStripMenuItemSelectAll})
            Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
            resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
            '
            'ToolStripMenuOpen
            '
            resources.ApplyResources(Me.ToolStripMenuOpen, "ToolStripMenuOpen")
            Me.ToolStripMenuOpen.Name = "ToolStripMenuOpen"
            '
            'ToolStripMenuSave
            '
            resources.ApplyResources(Me.ToolStripMenuSave, "ToolStripMenuSave")
            Me.ToolStripMenuSave.Name = "ToolStripMenuSave"
            '
            'ToolStripMenuPrint
            '
            resources.ApplyResources(Me.ToolStripMenuPrint, "ToolStripMenuPrint")
            Me.ToolStripMenuPrint.Name = "ToolStripMenuPrint"
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
            resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
            '
            'ToolStripMenuItemEditProperties
            '
            resources.ApplyResources(Me.ToolStripMenuItemEditProperties, "ToolStripMenuItemEditProperties")
            Me.ToolStripMenuItemEditProperties.Name = "ToolStripMenuItemEditProperties"
            '
            'ToolStripSeparator3
            '
            Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
            resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
            '
            'ToolStripMenuItemSaveItemAsDefault
            '
            resources.ApplyResources(Me.ToolStripMenuItemSaveItemAsDefault, "ToolStripMenuItemSaveItemAsDefault")
            Me.ToolStripMenuItemSaveItemAsDefault.Name = "ToolStripMenuItemSaveItemAsDefault"
            '
            'ToolStripMenuItemSaveItemAsStep
            '
            resources.ApplyResources(Me.ToolStripMenuItemSaveItemAsStep, "ToolStripMenuItemSaveItemAsStep")
            Me.ToolStripMenuItemSaveItemAsStep.Name = "ToolStripMenuItemSaveItemAsStep"
            '
            'ToolStripSeparator6
            '
            Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
            resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
            '
            'ToolStripMenuItemReset
            '
            resources.ApplyResources(Me.ToolStripMenuItemReset, "ToolStripMenuItemReset")
            Me.ToolStripMenuItemReset.Name = "ToolStripMenuItemReset"
            '
            'ToolStripMenuItemSystemDefault
            '
            resources.ApplyResources(Me.ToolStripMenuItemSystemDefault, "ToolStripMenuItemSystemDefault")
            Me.ToolStripMenuItemSystemDefault.Name = "ToolStripMenuItemSystemDefault"
            '
            'ToolStripMenuItemSetExpToValue
            '
            resources.ApplyResources(Me.ToolStripMenuItemSetExpToValue, "ToolStripMenuItemSetExpToValue")
            Me.ToolStripMenuItemSetExpToValue.Name = "ToolStripMenuItemSetExpToValue"
            '
            'ToolStripSeparator7
            '
            Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
            resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
            '
            'ToolStripMenuItemCut
            '
            resources.ApplyResources(Me.ToolStripMenuItemCut, "ToolStripMenuItemCut")
            Me.ToolStripMenuItemCut.Name = "ToolStripMenuItemCut"
            '
            'ToolStripMenuItemCopy
            '
            resources.ApplyResources(Me.ToolStripMenuItemCopy, "ToolStripMenuItemCopy")
            Me.ToolStripMenuItemCopy.Name = "ToolStripMenuItemCopy"
            '
            'ToolStripMenuItemPaste
            '
            resources.ApplyResources(Me.ToolStripMenuItemPaste, "ToolStripMenuItemPaste")
            Me.ToolStripMenuItemPaste.Name = "ToolStripMenuItemPaste"
            '
            'ToolStripMenuItemDelete
            '
            resources.ApplyResources(Me.ToolStripMenuItemDelete, "ToolStripMenuItemDelete")
            Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
            '
            'ToolStripSeparator8
            '
            Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
            resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
            '
            'ToolStripMenuItemSelectAll
            '
            Me.ToolStripMenuItemSelectAll.Name = "ToolStripMenuItemSelectAll"
            resources.ApplyResources(Me.ToolStripMenuItemSelectAll, "ToolStripMenuItemSelectAll")
            '
            'TechPageControl1
            '
            resources.ApplyResources(Me.TechPageControl1, "TechPageControl1")
            Me.TechPageControl1.Name = "TechPageControl1"
            Me.TechPageControl1.ShowTabControl = False
            '
            'TechPage
            '
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.TechPageControl1)
            Me.Controls.Add(Me.ToolStrip1)
            Me.Name = "TechPage"
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            Me.ContextMenuStrip1.ResumeLayout(False)
            CType(Me.TechPageControl1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
        Friend WithEvents ToolStripButtonOK As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripButtonExit As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
        Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripSplitButton
        Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ExpandAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents CollapseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ShowHiddenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents SaveAsDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SaveAsStepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SystemDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents SetExpressionEqualToValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents AutoGenerateHelpFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents ToolStripMenuOpen As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuSave As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuPrint As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripMenuItemEditProperties As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripMenuItemSaveItemAsDefault As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemSaveItemAsStep As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripMenuItemReset As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemSystemDefault As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemSetExpToValue As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripMenuItemCut As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemCopy As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemPaste As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripMenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents TechPageControl1 As BRIVORIO.TechEditor.TechControls.TechPageControl

    End Class
End Namespace
