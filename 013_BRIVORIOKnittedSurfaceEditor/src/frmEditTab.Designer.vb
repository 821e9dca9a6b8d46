<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditTab
    Inherits System.Windows.Forms.Form

    'The form overrides the Dispose method to clean up the component list.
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditTab))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
		Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton()
		Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.ToolStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStrip1
		'
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButtonExit, Me.HelpToolStripButton})
		Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
		resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Stretch = True
		'
		'ToolStripButton1
		'
		resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
		Me.ToolStripButton1.Name = "ToolStripButton1"
		'
		'ToolStripButtonExit
		'
		resources.ApplyResources(Me.ToolStripButtonExit, "ToolStripButtonExit")
		Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
		'
		'HelpToolStripButton
		'
		Me.HelpToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
		Me.HelpToolStripButton.Name = "HelpToolStripButton"
		'
		'Panel1
		'
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.Name = "Panel1"
		'
		'frmEditTab
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.ToolStrip1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmEditTab"
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButtonExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As ToolStripButton
End Class
