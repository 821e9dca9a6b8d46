<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OPGrid = New OpGrid()
        Me.SuspendLayout()
        '
        'OPGrid
        '
        Me.OPGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OPGrid.Location = New System.Drawing.Point(0, 0)
        Me.OPGrid.Name = "OPGrid"
        Me.OPGrid.Size = New System.Drawing.Size(300, 500)
        Me.OPGrid.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 500)
        Me.Controls.Add(Me.OPGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.Text = "Operations"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OPGrid As OpGrid
End Class
