<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExpressionEditor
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExpressionEditor))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonUndo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAddSelectedCode = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PanelExpressionInside = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStripExpressions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemExpressionsUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpressionsCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpressionsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpressionsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpressionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpressionsSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpressionsRules = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelMaxChars = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxHelp = New System.Windows.Forms.GroupBox()
        Me.LabelHelp2 = New System.Windows.Forms.Label()
        Me.LabelHelp1 = New System.Windows.Forms.Label()
        Me.TreeViewClasses = New System.Windows.Forms.TreeView()
        Me.ContextMenuStripClasses = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemNewFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAddNewClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDeleteClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemClassCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemRenameClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFileRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeViewMethods = New System.Windows.Forms.TreeView()
        Me.ContextMenuStripMethods = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddCodeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditCodeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemDeleteCodeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemRenameCodeItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemAddCodeToExpression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelExpressionInside.SuspendLayout()
        Me.ContextMenuStripExpressions.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBoxHelp.SuspendLayout()
        Me.ContextMenuStripClasses.SuspendLayout()
        Me.ContextMenuStripMethods.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOpen, Me.ToolStripButtonSave, Me.ToolStripSeparator8, Me.ToolStripButtonClear, Me.ToolStripSeparator5, Me.ToolStripButtonCut, Me.ToolStripButtonCopy, Me.ToolStripButtonPaste, Me.ToolStripSeparator6, Me.ToolStripButtonUndo, Me.ToolStripSeparator7, Me.ToolStripButtonAddSelectedCode})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Stretch = True
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonOpen, "ToolStripButtonOpen")
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonSave, "ToolStripButtonSave")
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'ToolStripButtonClear
        '
        Me.ToolStripButtonClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonClear, "ToolStripButtonClear")
        Me.ToolStripButtonClear.Name = "ToolStripButtonClear"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ToolStripButtonCut
        '
        Me.ToolStripButtonCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonCut, "ToolStripButtonCut")
        Me.ToolStripButtonCut.Name = "ToolStripButtonCut"
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonCopy, "ToolStripButtonCopy")
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        '
        'ToolStripButtonPaste
        '
        Me.ToolStripButtonPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonPaste, "ToolStripButtonPaste")
        Me.ToolStripButtonPaste.Name = "ToolStripButtonPaste"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ToolStripButtonUndo
        '
        Me.ToolStripButtonUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonUndo, "ToolStripButtonUndo")
        Me.ToolStripButtonUndo.Name = "ToolStripButtonUndo"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ToolStripButtonAddSelectedCode
        '
        Me.ToolStripButtonAddSelectedCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonAddSelectedCode, "ToolStripButtonAddSelectedCode")
        Me.ToolStripButtonAddSelectedCode.Name = "ToolStripButtonAddSelectedCode"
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
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ButtonHelp)
        Me.PanelTop.Controls.Add(Me.GroupBox1)
        Me.PanelTop.Controls.Add(Me.ButtonCancel)
        Me.PanelTop.Controls.Add(Me.ButtonReset)
        Me.PanelTop.Controls.Add(Me.ButtonOk)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PanelExpressionInside)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'PanelExpressionInside
        '
        Me.PanelExpressionInside.Controls.Add(Me.TextBox1)
        Me.PanelExpressionInside.Controls.Add(Me.LabelMaxChars)
        Me.PanelExpressionInside.Controls.Add(Me.ToolStrip1)
        resources.ApplyResources(Me.PanelExpressionInside, "PanelExpressionInside")
        Me.PanelExpressionInside.Name = "PanelExpressionInside"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStripExpressions
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'ContextMenuStripExpressions
        '
        Me.ContextMenuStripExpressions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExpressionsUndo, Me.ToolStripMenuItem6, Me.ToolStripMenuItemExpressionsCut, Me.ToolStripMenuItemExpressionsCopy, Me.ToolStripMenuItemExpressionsPaste, Me.ToolStripMenuItemExpressionsDelete, Me.ToolStripMenuItem5, Me.ToolStripMenuItemExpressionsSelectAll, Me.ToolStripMenuItemExpressionsRules})
        Me.ContextMenuStripExpressions.Name = "ContextMenuStripExpressions"
        resources.ApplyResources(Me.ContextMenuStripExpressions, "ContextMenuStripExpressions")
        '
        'ToolStripMenuItemExpressionsUndo
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsUndo, "ToolStripMenuItemExpressionsUndo")
        Me.ToolStripMenuItemExpressionsUndo.Name = "ToolStripMenuItemExpressionsUndo"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'ToolStripMenuItemExpressionsCut
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsCut, "ToolStripMenuItemExpressionsCut")
        Me.ToolStripMenuItemExpressionsCut.Name = "ToolStripMenuItemExpressionsCut"
        '
        'ToolStripMenuItemExpressionsCopy
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsCopy, "ToolStripMenuItemExpressionsCopy")
        Me.ToolStripMenuItemExpressionsCopy.Name = "ToolStripMenuItemExpressionsCopy"
        '
        'ToolStripMenuItemExpressionsPaste
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsPaste, "ToolStripMenuItemExpressionsPaste")
        Me.ToolStripMenuItemExpressionsPaste.Name = "ToolStripMenuItemExpressionsPaste"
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
        'ToolStripMenuItemExpressionsRules
        '
        Me.ToolStripMenuItemExpressionsRules.Name = "ToolStripMenuItemExpressionsRules"
        resources.ApplyResources(Me.ToolStripMenuItemExpressionsRules, "ToolStripMenuItemExpressionsRules")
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
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.CanOverflow = False
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton12, Me.ToolStripButton11, Me.ToolStripButton10, Me.ToolStripButton9, Me.ToolStripButton8, Me.ToolStripSeparator1, Me.ToolStripButton7, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripButton2, Me.ToolStripButton1, Me.ToolStripSeparator3, Me.ToolStripButton15, Me.ToolStripButton14, Me.ToolStripSeparator4, Me.ToolStripButton13})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Stretch = True
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Tag = "+"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton11, "ToolStripButton11")
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Tag = "-"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Tag = "/"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Tag = "*"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Tag = "&"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Tag = "="
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Tag = ">"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Tag = "<"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Tag = "<>"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Tag = "And"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Tag = "Or"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Tag = "Not"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton15, "ToolStripButton15")
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Tag = "("
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton14, "ToolStripButton14")
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Tag = ")"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton13, "ToolStripButton13")
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Tag = "<<Expr>>"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.PanelBottom, "PanelBottom")
        Me.PanelBottom.Name = "PanelBottom"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBoxHelp)
        Me.GroupBox2.Controls.Add(Me.TreeViewClasses)
        Me.GroupBox2.Controls.Add(Me.TreeViewMethods)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBoxHelp
        '
        Me.GroupBoxHelp.Controls.Add(Me.LabelHelp1)
        Me.GroupBoxHelp.Controls.Add(Me.LabelHelp2)
        resources.ApplyResources(Me.GroupBoxHelp, "GroupBoxHelp")
        Me.GroupBoxHelp.Name = "GroupBoxHelp"
        Me.GroupBoxHelp.TabStop = False
        '
        'LabelHelp2
        '
        resources.ApplyResources(Me.LabelHelp2, "LabelHelp2")
        Me.LabelHelp2.Name = "LabelHelp2"
        '
        'LabelHelp1
        '
        resources.ApplyResources(Me.LabelHelp1, "LabelHelp1")
        Me.LabelHelp1.Name = "LabelHelp1"
        '
        'TreeViewClasses
        '
        Me.TreeViewClasses.ContextMenuStrip = Me.ContextMenuStripClasses
        Me.TreeViewClasses.HideSelection = False
        resources.ApplyResources(Me.TreeViewClasses, "TreeViewClasses")
        Me.TreeViewClasses.ImageList = Me.ImageList1
        Me.TreeViewClasses.Name = "TreeViewClasses"
        '
        'ContextMenuStripClasses
        '
        Me.ContextMenuStripClasses.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemNewFolder, Me.ToolStripMenuItemAddNewClass, Me.ToolStripMenuItemDeleteClass, Me.ToolStripMenuItem1, Me.ToolStripMenuItemClassCopy, Me.ToolStripMenuItemPaste, Me.ToolStripMenuItem7, Me.ToolStripMenuItemRenameClass, Me.ToolStripMenuItem2, Me.ToolStripMenuItemFile, Me.ToolStripMenuItemFileRefresh})
        Me.ContextMenuStripClasses.Name = "ContextMenuStripClasses"
        resources.ApplyResources(Me.ContextMenuStripClasses, "ContextMenuStripClasses")
        '
        'ToolStripMenuItemNewFolder
        '
        resources.ApplyResources(Me.ToolStripMenuItemNewFolder, "ToolStripMenuItemNewFolder")
        Me.ToolStripMenuItemNewFolder.Name = "ToolStripMenuItemNewFolder"
        '
        'ToolStripMenuItemAddNewClass
        '
        resources.ApplyResources(Me.ToolStripMenuItemAddNewClass, "ToolStripMenuItemAddNewClass")
        Me.ToolStripMenuItemAddNewClass.Name = "ToolStripMenuItemAddNewClass"
        '
        'ToolStripMenuItemDeleteClass
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteClass, "ToolStripMenuItemDeleteClass")
        Me.ToolStripMenuItemDeleteClass.Name = "ToolStripMenuItemDeleteClass"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripMenuItemClassCopy
        '
        resources.ApplyResources(Me.ToolStripMenuItemClassCopy, "ToolStripMenuItemClassCopy")
        Me.ToolStripMenuItemClassCopy.Name = "ToolStripMenuItemClassCopy"
        '
        'ToolStripMenuItemPaste
        '
        resources.ApplyResources(Me.ToolStripMenuItemPaste, "ToolStripMenuItemPaste")
        Me.ToolStripMenuItemPaste.Name = "ToolStripMenuItemPaste"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'ToolStripMenuItemRenameClass
        '
        resources.ApplyResources(Me.ToolStripMenuItemRenameClass, "ToolStripMenuItemRenameClass")
        Me.ToolStripMenuItemRenameClass.Name = "ToolStripMenuItemRenameClass"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOpenFile, Me.ToolStripMenuItemSaveFile})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        resources.ApplyResources(Me.ToolStripMenuItemFile, "ToolStripMenuItemFile")
        '
        'ToolStripMenuItemOpenFile
        '
        Me.ToolStripMenuItemOpenFile.Name = "ToolStripMenuItemOpenFile"
        resources.ApplyResources(Me.ToolStripMenuItemOpenFile, "ToolStripMenuItemOpenFile")
        '
        'ToolStripMenuItemSaveFile
        '
        Me.ToolStripMenuItemSaveFile.Name = "ToolStripMenuItemSaveFile"
        resources.ApplyResources(Me.ToolStripMenuItemSaveFile, "ToolStripMenuItemSaveFile")
        '
        'ToolStripMenuItemFileRefresh
        '
        resources.ApplyResources(Me.ToolStripMenuItemFileRefresh, "ToolStripMenuItemFileRefresh")
        Me.ToolStripMenuItemFileRefresh.Name = "ToolStripMenuItemFileRefresh"
        '
        'TreeViewMethods
        '
        Me.TreeViewMethods.ContextMenuStrip = Me.ContextMenuStripMethods
        Me.TreeViewMethods.HideSelection = False
        resources.ApplyResources(Me.TreeViewMethods, "TreeViewMethods")
        Me.TreeViewMethods.ImageList = Me.ImageList1
        Me.TreeViewMethods.Name = "TreeViewMethods"
        Me.TreeViewMethods.ShowLines = False
        Me.TreeViewMethods.ShowPlusMinus = False
        Me.TreeViewMethods.ShowRootLines = False
        '
        'ContextMenuStripMethods
        '
        Me.ContextMenuStripMethods.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddCodeItem, Me.ToolStripMenuItemEditCodeItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItemDeleteCodeItem, Me.ToolStripMenuItemRenameCodeItem, Me.ToolStripMenuItem4, Me.ToolStripMenuItemAddCodeToExpression})
        Me.ContextMenuStripMethods.Name = "ContextMenuStripMethods"
        resources.ApplyResources(Me.ContextMenuStripMethods, "ContextMenuStripMethods")
        '
        'ToolStripMenuItemAddCodeItem
        '
        resources.ApplyResources(Me.ToolStripMenuItemAddCodeItem, "ToolStripMenuItemAddCodeItem")
        Me.ToolStripMenuItemAddCodeItem.Name = "ToolStripMenuItemAddCodeItem"
        '
        'ToolStripMenuItemEditCodeItem
        '
        Me.ToolStripMenuItemEditCodeItem.Name = "ToolStripMenuItemEditCodeItem"
        resources.ApplyResources(Me.ToolStripMenuItemEditCodeItem, "ToolStripMenuItemEditCodeItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ToolStripMenuItemDeleteCodeItem
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteCodeItem, "ToolStripMenuItemDeleteCodeItem")
        Me.ToolStripMenuItemDeleteCodeItem.Name = "ToolStripMenuItemDeleteCodeItem"
        '
        'ToolStripMenuItemRenameCodeItem
        '
        Me.ToolStripMenuItemRenameCodeItem.Name = "ToolStripMenuItemRenameCodeItem"
        resources.ApplyResources(Me.ToolStripMenuItemRenameCodeItem, "ToolStripMenuItemRenameCodeItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'ToolStripMenuItemAddCodeToExpression
        '
        Me.ToolStripMenuItemAddCodeToExpression.Name = "ToolStripMenuItemAddCodeToExpression"
        resources.ApplyResources(Me.ToolStripMenuItemAddCodeToExpression, "ToolStripMenuItemAddCodeToExpression")
        '
        'frmExpressionEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.ToolStrip2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExpressionEditor"
        Me.ShowInTaskbar = False
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelTop.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelExpressionInside.ResumeLayout(False)
        Me.PanelExpressionInside.PerformLayout()
        Me.ContextMenuStripExpressions.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBoxHelp.ResumeLayout(False)
        Me.ContextMenuStripClasses.ResumeLayout(False)
        Me.ContextMenuStripMethods.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAddSelectedCode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripButtonCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelExpressionInside As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaxChars As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxHelp As System.Windows.Forms.GroupBox
    Friend WithEvents LabelHelp2 As System.Windows.Forms.Label
    Friend WithEvents LabelHelp1 As System.Windows.Forms.Label
    Friend WithEvents TreeViewMethods As System.Windows.Forms.TreeView
    Friend WithEvents TreeViewClasses As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStripClasses As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAddNewClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRenameClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemClassCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSaveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMethods As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAddCodeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteCodeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditCodeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRenameCodeItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemAddCodeToExpression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripExpressions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemExpressionsRules As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFileRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
End Class
