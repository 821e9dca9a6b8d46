<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditProcessItem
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEditProcessItem))
        Me.ToolStripMenuItemExpressionsCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpressionsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripMenuItemExpressionsUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpressionsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripExpressions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemExpressionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpressionsSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.GroupBoxName = New System.Windows.Forms.GroupBox()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.LabelMaxChars = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExpressionBuilder = New System.Windows.Forms.ToolStripButton()
        Me.TextBoxExpression = New System.Windows.Forms.TextBox()
        Me.PanelExpressionInside = New System.Windows.Forms.Panel()
        Me.GroupBoxRules = New System.Windows.Forms.GroupBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ContextMenuStripExpressions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxName.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelExpressionInside.SuspendLayout()
        Me.GroupBoxRules.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripMenuItemExpressionsCut
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsCut, "ToolStripMenuItemExpressionsCut")
        Me.ToolStripMenuItemExpressionsCut.Name = "ToolStripMenuItemExpressionsCut"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'ToolStripMenuItemExpressionsCopy
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsCopy, "ToolStripMenuItemExpressionsCopy")
        Me.ToolStripMenuItemExpressionsCopy.Name = "ToolStripMenuItemExpressionsCopy"
        '
        'ToolStripMenuItemExpressionsUndo
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsUndo, "ToolStripMenuItemExpressionsUndo")
        Me.ToolStripMenuItemExpressionsUndo.Name = "ToolStripMenuItemExpressionsUndo"
        '
        'ToolStripMenuItemExpressionsPaste
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsPaste, "ToolStripMenuItemExpressionsPaste")
        Me.ToolStripMenuItemExpressionsPaste.Name = "ToolStripMenuItemExpressionsPaste"
        '
        'ContextMenuStripExpressions
        '
        Me.ContextMenuStripExpressions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExpressionsUndo, Me.ToolStripMenuItem6, Me.ToolStripMenuItemExpressionsCut, Me.ToolStripMenuItemExpressionsCopy, Me.ToolStripMenuItemExpressionsPaste, Me.ToolStripMenuItemExpressionsDelete, Me.ToolStripMenuItem5, Me.ToolStripMenuItemExpressionsSelectAll})
        Me.ContextMenuStripExpressions.Name = "ContextMenuStripExpressions"
        resources.ApplyResources(Me.ContextMenuStripExpressions, "ContextMenuStripExpressions")
        '
        'ToolStripMenuItemExpressionsDelete
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsDelete, "ToolStripMenuItemExpressionsDelete")
        Me.ToolStripMenuItemExpressionsDelete.Name = "ToolStripMenuItemExpressionsDelete"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'ToolStripMenuItemExpressionsSelectAll
        '
        Me.ToolStripMenuItemExpressionsSelectAll.Name = "ToolStripMenuItemExpressionsSelectAll"
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsSelectAll, "ToolStripMenuItemExpressionsSelectAll")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxDescription)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TextBoxDescription
        '
        resources.ApplyResources(Me.TextBoxDescription, "TextBoxDescription")
        Me.TextBoxDescription.Name = "TextBoxDescription"
        '
        'TextBoxName
        '
        resources.ApplyResources(Me.TextBoxName, "TextBoxName")
        Me.TextBoxName.Name = "TextBoxName"
        '
        'GroupBoxName
        '
        Me.GroupBoxName.Controls.Add(Me.TextBoxName)
        resources.ApplyResources(Me.GroupBoxName, "GroupBoxName")
        Me.GroupBoxName.Name = "GroupBoxName"
        Me.GroupBoxName.TabStop = False
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        '
        'LabelMaxChars
        '
        Me.LabelMaxChars.BackColor = System.Drawing.Color.MintCream
        Me.LabelMaxChars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelMaxChars, "LabelMaxChars")
        Me.LabelMaxChars.Name = "LabelMaxChars"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.toolStripSeparator1, Me.ToolStripButtonExpressionBuilder})
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CutToolStripButton, "CutToolStripButton")
        Me.CutToolStripButton.Name = "CutToolStripButton"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.CopyToolStripButton, "CopyToolStripButton")
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PasteToolStripButton, "PasteToolStripButton")
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        '
        'ToolStripButtonExpressionBuilder
        '
        Me.ToolStripButtonExpressionBuilder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonExpressionBuilder, "ToolStripButtonExpressionBuilder")
        Me.ToolStripButtonExpressionBuilder.Name = "ToolStripButtonExpressionBuilder"
        '
        'TextBoxExpression
        '
        Me.TextBoxExpression.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxExpression.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxExpression, "TextBoxExpression")
        Me.TextBoxExpression.Name = "TextBoxExpression"
        '
        'PanelExpressionInside
        '
        Me.PanelExpressionInside.Controls.Add(Me.TextBoxExpression)
        Me.PanelExpressionInside.Controls.Add(Me.ToolStrip1)
        Me.PanelExpressionInside.Controls.Add(Me.LabelMaxChars)
        resources.ApplyResources(Me.PanelExpressionInside, "PanelExpressionInside")
        Me.PanelExpressionInside.Name = "PanelExpressionInside"
        '
        'GroupBoxRules
        '
        Me.GroupBoxRules.Controls.Add(Me.PanelExpressionInside)
        resources.ApplyResources(Me.GroupBoxRules, "GroupBoxRules")
        Me.GroupBoxRules.Name = "GroupBoxRules"
        Me.GroupBoxRules.TabStop = False
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        '
        'frmAddEditProcessItem
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxRules)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxName)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddEditProcessItem"
        Me.ShowInTaskbar = False
        Me.ContextMenuStripExpressions.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxName.ResumeLayout(False)
        Me.GroupBoxName.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelExpressionInside.ResumeLayout(False)
        Me.PanelExpressionInside.PerformLayout()
        Me.GroupBoxRules.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripMenuItemExpressionsCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItemExpressionsUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripExpressions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemExpressionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxName As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents LabelMaxChars As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonExpressionBuilder As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBoxExpression As System.Windows.Forms.TextBox
    Friend WithEvents PanelExpressionInside As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxRules As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
End Class
