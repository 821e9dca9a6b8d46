<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RuledFeatureEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        SaveSettings()
        Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try

        ' do a refresh
        Try
            Commands.AddInApp.espApplication.Document.Refresh()
        Catch ex As Exception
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RuledFeatureEditor))
        Me.ExpandableGroupBoxSettings = New BRIVORIO.Controls.ExpandableGroupBox()
        Me.PanelSettings = New System.Windows.Forms.Panel()
        Me.PanelRecfrom = New System.Windows.Forms.Panel()
        Me.ComboBoxRecFrom = New System.Windows.Forms.ComboBox()
        Me.PanelRecFromtext = New System.Windows.Forms.Panel()
        Me.LabelRecFrom = New System.Windows.Forms.Label()
        Me.PanelCutSdie = New System.Windows.Forms.Panel()
        Me.ComboBoxCuttingSide = New System.Windows.Forms.ComboBox()
        Me.PanelCutSidetext = New System.Windows.Forms.Panel()
        Me.LabelCuttingSide = New System.Windows.Forms.Label()
        Me.PanelName = New System.Windows.Forms.Panel()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.PanelDigitizeControls = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ExpandableGroupBoxSettings.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.PanelRecfrom.SuspendLayout()
        Me.PanelRecFromtext.SuspendLayout()
        Me.PanelCutSdie.SuspendLayout()
        Me.PanelCutSidetext.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelDigitizeControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandableGroupBoxSettings
        '
        resources.ApplyResources(Me.ExpandableGroupBoxSettings, "ExpandableGroupBoxSettings")
        Me.ExpandableGroupBoxSettings.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxSettings.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxSettings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxSettings.BorderWidth = 1
        Me.ExpandableGroupBoxSettings.Caption = "Settings"
        Me.ExpandableGroupBoxSettings.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxSettings.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxSettings.ControlsPanel
        '
        Me.ExpandableGroupBoxSettings.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxSettings.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxSettings.ControlsPanel.Controls.Add(Me.PanelSettings)
        resources.ApplyResources(Me.ExpandableGroupBoxSettings.ControlsPanel, "ExpandableGroupBoxSettings.ControlsPanel")
        Me.ExpandableGroupBoxSettings.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxSettings.Curvature = 4
        Me.ExpandableGroupBoxSettings.DisableCollapsing = True
        Me.ExpandableGroupBoxSettings.Expanded = True
        Me.ExpandableGroupBoxSettings.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxSettings.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxSettings.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.Default
        Me.ExpandableGroupBoxSettings.Name = "ExpandableGroupBoxSettings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.PanelRecfrom)
        Me.PanelSettings.Controls.Add(Me.PanelCutSdie)
        Me.PanelSettings.Controls.Add(Me.PanelName)
        resources.ApplyResources(Me.PanelSettings, "PanelSettings")
        Me.PanelSettings.Name = "PanelSettings"
        '
        'PanelRecfrom
        '
        Me.PanelRecfrom.Controls.Add(Me.ComboBoxRecFrom)
        Me.PanelRecfrom.Controls.Add(Me.PanelRecFromtext)
        resources.ApplyResources(Me.PanelRecfrom, "PanelRecfrom")
        Me.PanelRecfrom.Name = "PanelRecfrom"
        '
        'ComboBoxRecFrom
        '
        resources.ApplyResources(Me.ComboBoxRecFrom, "ComboBoxRecFrom")
        Me.ComboBoxRecFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRecFrom.FormattingEnabled = True
        Me.ComboBoxRecFrom.Name = "ComboBoxRecFrom"
        '
        'PanelRecFromtext
        '
        Me.PanelRecFromtext.Controls.Add(Me.LabelRecFrom)
        resources.ApplyResources(Me.PanelRecFromtext, "PanelRecFromtext")
        Me.PanelRecFromtext.Name = "PanelRecFromtext"
        '
        'LabelRecFrom
        '
        resources.ApplyResources(Me.LabelRecFrom, "LabelRecFrom")
        Me.LabelRecFrom.Name = "LabelRecFrom"
        '
        'PanelCutSdie
        '
        Me.PanelCutSdie.Controls.Add(Me.ComboBoxCuttingSide)
        Me.PanelCutSdie.Controls.Add(Me.PanelCutSidetext)
        resources.ApplyResources(Me.PanelCutSdie, "PanelCutSdie")
        Me.PanelCutSdie.Name = "PanelCutSdie"
        '
        'ComboBoxCuttingSide
        '
        resources.ApplyResources(Me.ComboBoxCuttingSide, "ComboBoxCuttingSide")
        Me.ComboBoxCuttingSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCuttingSide.FormattingEnabled = True
        Me.ComboBoxCuttingSide.Name = "ComboBoxCuttingSide"
        '
        'PanelCutSidetext
        '
        Me.PanelCutSidetext.Controls.Add(Me.LabelCuttingSide)
        resources.ApplyResources(Me.PanelCutSidetext, "PanelCutSidetext")
        Me.PanelCutSidetext.Name = "PanelCutSidetext"
        '
        'LabelCuttingSide
        '
        resources.ApplyResources(Me.LabelCuttingSide, "LabelCuttingSide")
        Me.LabelCuttingSide.Name = "LabelCuttingSide"
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.TextBoxName)
        Me.PanelName.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.PanelName, "PanelName")
        Me.PanelName.Name = "PanelName"
        '
        'TextBoxName
        '
        resources.ApplyResources(Me.TextBoxName, "TextBoxName")
        Me.TextBoxName.Name = "TextBoxName"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelName)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'LabelName
        '
        resources.ApplyResources(Me.LabelName, "LabelName")
        Me.LabelName.Name = "LabelName"
        '
        'PanelDigitizeControls
        '
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxSettings)
        resources.ApplyResources(Me.PanelDigitizeControls, "PanelDigitizeControls")
        Me.PanelDigitizeControls.Name = "PanelDigitizeControls"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ReverseNormal")
        '
        'RuledFeatureEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDigitizeControls)
        Me.Name = "RuledFeatureEditor"
        Me.ExpandableGroupBoxSettings.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.PanelRecfrom.ResumeLayout(False)
        Me.PanelRecFromtext.ResumeLayout(False)
        Me.PanelRecFromtext.PerformLayout()
        Me.PanelCutSdie.ResumeLayout(False)
        Me.PanelCutSidetext.ResumeLayout(False)
        Me.PanelCutSidetext.PerformLayout()
        Me.PanelName.ResumeLayout(False)
        Me.PanelName.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PanelDigitizeControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelDigitizeControls As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ExpandableGroupBoxSettings As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents PanelRecfrom As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxRecFrom As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRecFromtext As System.Windows.Forms.Panel
    Friend WithEvents LabelRecFrom As System.Windows.Forms.Label
    Friend WithEvents PanelCutSdie As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxCuttingSide As System.Windows.Forms.ComboBox
    Friend WithEvents PanelCutSidetext As System.Windows.Forms.Panel
    Friend WithEvents LabelCuttingSide As System.Windows.Forms.Label
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelName As System.Windows.Forms.Label

End Class
