<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExpressionDebug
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExpressionDebug))
        Me.GroupBoxResults = New System.Windows.Forms.GroupBox
        Me.TextBoxResults = New System.Windows.Forms.TextBox
        Me.GroupBoxVBCode = New System.Windows.Forms.GroupBox
        Me.TextBoxCode = New System.Windows.Forms.TextBox
        Me.GroupBoxExpression = New System.Windows.Forms.GroupBox
        Me.TextBoxExpression = New System.Windows.Forms.TextBox
        Me.CheckBoxAdvanced = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBoxResults.SuspendLayout()
        Me.GroupBoxVBCode.SuspendLayout()
        Me.GroupBoxExpression.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxResults
        '
        Me.GroupBoxResults.Controls.Add(Me.TextBoxResults)
        Me.GroupBoxResults.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.GroupBoxResults, "GroupBoxResults")
        Me.GroupBoxResults.Name = "GroupBoxResults"
        Me.GroupBoxResults.TabStop = False
        '
        'TextBoxResults
        '
        resources.ApplyResources(Me.TextBoxResults, "TextBoxResults")
        Me.TextBoxResults.Name = "TextBoxResults"
        Me.TextBoxResults.ReadOnly = True
        '
        'GroupBoxVBCode
        '
        Me.GroupBoxVBCode.Controls.Add(Me.TextBoxCode)
        resources.ApplyResources(Me.GroupBoxVBCode, "GroupBoxVBCode")
        Me.GroupBoxVBCode.Name = "GroupBoxVBCode"
        Me.GroupBoxVBCode.TabStop = False
        '
        'TextBoxCode
        '
        resources.ApplyResources(Me.TextBoxCode, "TextBoxCode")
        Me.TextBoxCode.Name = "TextBoxCode"
        Me.TextBoxCode.ReadOnly = True
        '
        'GroupBoxExpression
        '
        Me.GroupBoxExpression.Controls.Add(Me.TextBoxExpression)
        resources.ApplyResources(Me.GroupBoxExpression, "GroupBoxExpression")
        Me.GroupBoxExpression.Name = "GroupBoxExpression"
        Me.GroupBoxExpression.TabStop = False
        '
        'TextBoxExpression
        '
        resources.ApplyResources(Me.TextBoxExpression, "TextBoxExpression")
        Me.TextBoxExpression.Name = "TextBoxExpression"
        Me.TextBoxExpression.ReadOnly = True
        '
        'CheckBoxAdvanced
        '
        resources.ApplyResources(Me.CheckBoxAdvanced, "CheckBoxAdvanced")
        Me.CheckBoxAdvanced.Name = "CheckBoxAdvanced"
        Me.CheckBoxAdvanced.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBoxAdvanced)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'frmExpressionDebug
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxResults)
        Me.Controls.Add(Me.GroupBoxExpression)
        Me.Controls.Add(Me.GroupBoxVBCode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExpressionDebug"
        Me.GroupBoxResults.ResumeLayout(False)
        Me.GroupBoxResults.PerformLayout()
        Me.GroupBoxVBCode.ResumeLayout(False)
        Me.GroupBoxVBCode.PerformLayout()
        Me.GroupBoxExpression.ResumeLayout(False)
        Me.GroupBoxExpression.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxResults As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxResults As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxVBCode As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxCode As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxExpression As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxExpression As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
