Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechEDMCutSettingsGrid
    Inherits BaseTechParameterControl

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
        Me.CutSettingsGrid1 = New BRIVORIO.TechEditor.CutSettingsGrid(Me.components)
        CType(Me.CutSettingsGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CutSettingsGrid1
        '
        Me.CutSettingsGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.CutSettingsGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.CutSettingsGrid1.Location = New System.Drawing.Point(0, 0)
        Me.CutSettingsGrid1.Name = "CutSettingsGrid1"
        Me.CutSettingsGrid1.Size = New System.Drawing.Size(352, 83)
        Me.CutSettingsGrid1.TabIndex = 0
        Me.CutSettingsGrid1.Text = "CutSettingsGrid1"
        '
        'TechEDMCutSettingsGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.CutSettingsGrid1)
        Me.HideCaption = True
        Me.MinimumSize = New System.Drawing.Size(200, 50)
        Me.Name = "TechEDMCutSettingsGrid"
        Me.Size = New System.Drawing.Size(355, 86)
        Me.Controls.SetChildIndex(Me.CutSettingsGrid1, 0)
        CType(Me.CutSettingsGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CutSettingsGrid1 As BRIVORIO.TechEditor.CutSettingsGrid

End Class
End Namespace
