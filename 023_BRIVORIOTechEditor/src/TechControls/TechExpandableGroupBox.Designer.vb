Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechExpandableGroupBox
    Inherits System.Windows.Forms.Panel

    'Control overrides dispose to clean up the component list.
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.m_TitleBar = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.SuspendLayout()
        '
        'm_TitleBar
        '
        Appearance1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Appearance1.BorderColor = System.Drawing.Color.Black
        Me.m_TitleBar.Appearance = Appearance1
        Me.m_TitleBar.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.m_TitleBar.BackColorInternal = System.Drawing.SystemColors.GradientInactiveCaption
        Me.m_TitleBar.Checked = True
        Me.m_TitleBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.m_TitleBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.m_TitleBar.Location = New System.Drawing.Point(5, 5)
        Me.m_TitleBar.Name = "m_TitleBar"
        Me.m_TitleBar.Size = New System.Drawing.Size(213, 20)
        Me.m_TitleBar.TabIndex = 0
        Me.m_TitleBar.Text = "Expandable Group"
        '
        'TechExpandableGroupBox
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.m_TitleBar)
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(223, 25)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents m_TitleBar As Infragistics.Win.UltraWinEditors.UltraCheckEditor

End Class
End Namespace
