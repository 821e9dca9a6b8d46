<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterProperties
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParameterProperties))
        Me.ButtonReset = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxreadOnly = New System.Windows.Forms.CheckBox
        Me.CheckBoxLocked = New System.Windows.Forms.CheckBox
        Me.CheckBoxHidden = New System.Windows.Forms.CheckBox
        Me.GroupBoxValues = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PanelExpressionInside = New System.Windows.Forms.Panel
        Me.TextBoxExpression = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonExpressionBuilder = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonCheckExpression = New System.Windows.Forms.ToolStripButton
        Me.LabelMaxChars = New System.Windows.Forms.Label
        Me.PanelSource = New System.Windows.Forms.Panel
        Me.LabelSource = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxCaption = New System.Windows.Forms.TextBox
        Me.LabelValueSource = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStripExpressions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemExpressionsUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemExpressionsCut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpressionsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpressionsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpressionsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemExpressionsSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBoxSettings.SuspendLayout()
        Me.GroupBoxValues.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelExpressionInside.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelSource.SuspendLayout()
        Me.ContextMenuStripExpressions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxreadOnly)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxLocked)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxHidden)
        resources.ApplyResources(Me.GroupBoxSettings, "GroupBoxSettings")
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.TabStop = False
        '
        'CheckBoxreadOnly
        '
        resources.ApplyResources(Me.CheckBoxreadOnly, "CheckBoxreadOnly")
        Me.CheckBoxreadOnly.Name = "CheckBoxreadOnly"
        '
        'CheckBoxLocked
        '
        resources.ApplyResources(Me.CheckBoxLocked, "CheckBoxLocked")
        Me.CheckBoxLocked.Name = "CheckBoxLocked"
        '
        'CheckBoxHidden
        '
        resources.ApplyResources(Me.CheckBoxHidden, "CheckBoxHidden")
        Me.CheckBoxHidden.Name = "CheckBoxHidden"
        '
        'GroupBoxValues
        '
        Me.GroupBoxValues.Controls.Add(Me.GroupBox2)
        Me.GroupBoxValues.Controls.Add(Me.PanelSource)
        Me.GroupBoxValues.Controls.Add(Me.Label1)
        Me.GroupBoxValues.Controls.Add(Me.TextBoxCaption)
        Me.GroupBoxValues.Controls.Add(Me.LabelValueSource)
        resources.ApplyResources(Me.GroupBoxValues, "GroupBoxValues")
        Me.GroupBoxValues.Name = "GroupBoxValues"
        Me.GroupBoxValues.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PanelExpressionInside)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'PanelExpressionInside
        '
        Me.PanelExpressionInside.Controls.Add(Me.TextBoxExpression)
        Me.PanelExpressionInside.Controls.Add(Me.ToolStrip1)
        Me.PanelExpressionInside.Controls.Add(Me.LabelMaxChars)
        resources.ApplyResources(Me.PanelExpressionInside, "PanelExpressionInside")
        Me.PanelExpressionInside.Name = "PanelExpressionInside"
        '
        'TextBoxExpression
        '
        Me.TextBoxExpression.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxExpression.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TextBoxExpression, "TextBoxExpression")
        Me.TextBoxExpression.Name = "TextBoxExpression"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.toolStripSeparator, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.toolStripSeparator1, Me.ToolStripButtonExpressionBuilder, Me.ToolStripButtonCheckExpression})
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
        'ToolStripButtonCheckExpression
        '
        Me.ToolStripButtonCheckExpression.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonCheckExpression, "ToolStripButtonCheckExpression")
        Me.ToolStripButtonCheckExpression.Name = "ToolStripButtonCheckExpression"
        '
        'LabelMaxChars
        '
        Me.LabelMaxChars.BackColor = System.Drawing.Color.MintCream
        Me.LabelMaxChars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.LabelMaxChars, "LabelMaxChars")
        Me.LabelMaxChars.Name = "LabelMaxChars"
        '
        'PanelSource
        '
        Me.PanelSource.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PanelSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSource.Controls.Add(Me.LabelSource)
        resources.ApplyResources(Me.PanelSource, "PanelSource")
        Me.PanelSource.Name = "PanelSource"
        '
        'LabelSource
        '
        resources.ApplyResources(Me.LabelSource, "LabelSource")
        Me.LabelSource.BackColor = System.Drawing.Color.Transparent
        Me.LabelSource.Name = "LabelSource"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TextBoxCaption
        '
        resources.ApplyResources(Me.TextBoxCaption, "TextBoxCaption")
        Me.TextBoxCaption.Name = "TextBoxCaption"
        Me.TextBoxCaption.ReadOnly = True
        '
        'LabelValueSource
        '
        resources.ApplyResources(Me.LabelValueSource, "LabelValueSource")
        Me.LabelValueSource.Name = "LabelValueSource"
        '
        'ContextMenuStripExpressions
        '
        Me.ContextMenuStripExpressions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExpressionsUndo, Me.ToolStripMenuItem6, Me.ToolStripMenuItemExpressionsCut, Me.ToolStripMenuItemExpressionsCopy, Me.ToolStripMenuItemExpressionsPaste, Me.ToolStripMenuItemExpressionsDelete, Me.ToolStripMenuItem5, Me.ToolStripMenuItemExpressionsSelectAll})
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
        'ParameterProperties
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxSettings)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxValues)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParameterProperties"
        Me.ShowInTaskbar = False
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxValues.ResumeLayout(False)
        Me.GroupBoxValues.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelExpressionInside.ResumeLayout(False)
        Me.PanelExpressionInside.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelSource.ResumeLayout(False)
        Me.PanelSource.PerformLayout()
        Me.ContextMenuStripExpressions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxreadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLocked As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHidden As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxValues As System.Windows.Forms.GroupBox
    Friend WithEvents LabelValueSource As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCaption As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PanelSource As System.Windows.Forms.Panel
    Friend WithEvents LabelSource As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PanelExpressionInside As System.Windows.Forms.Panel
    Friend WithEvents TextBoxExpression As System.Windows.Forms.TextBox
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
    Friend WithEvents ToolStripButtonCheckExpression As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStripExpressions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemExpressionsUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpressionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpressionsSelectAll As System.Windows.Forms.ToolStripMenuItem
End Class
