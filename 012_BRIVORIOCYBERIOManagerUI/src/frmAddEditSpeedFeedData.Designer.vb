<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditSpeedFeedData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEditSpeedFeedData))
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBoxData = New System.Windows.Forms.GroupBox
        Me.LabelInch = New System.Windows.Forms.Label
        Me.LabelMetric = New System.Windows.Forms.Label
        Me.LabelToolDiameter = New System.Windows.Forms.Label
        Me.TextBoxToolDiameter_Inch = New System.Windows.Forms.TextBox
        Me.TextBoxToolDiameter_Metric = New System.Windows.Forms.TextBox
        Me.LabelCutDepth = New System.Windows.Forms.Label
        Me.TextBoxCutDepth_Inch = New System.Windows.Forms.TextBox
        Me.TextBoxCutDepth_Metric = New System.Windows.Forms.TextBox
        Me.LabelSpeed = New System.Windows.Forms.Label
        Me.TextBoxSpeed_Inch = New System.Windows.Forms.TextBox
        Me.TextBoxSpeed_Metric = New System.Windows.Forms.TextBox
        Me.LabelFeed = New System.Windows.Forms.Label
        Me.TextBoxFeed_Inch = New System.Windows.Forms.TextBox
        Me.TextBoxFeed_Metric = New System.Windows.Forms.TextBox
        Me.LabelNote = New System.Windows.Forms.Label
        Me.TextBoxNote = New System.Windows.Forms.TextBox
        Me.GroupBoxData.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'GroupBoxData
        '
        Me.GroupBoxData.Controls.Add(Me.LabelInch)
        Me.GroupBoxData.Controls.Add(Me.LabelMetric)
        Me.GroupBoxData.Controls.Add(Me.LabelToolDiameter)
        Me.GroupBoxData.Controls.Add(Me.TextBoxToolDiameter_Inch)
        Me.GroupBoxData.Controls.Add(Me.TextBoxToolDiameter_Metric)
        Me.GroupBoxData.Controls.Add(Me.LabelCutDepth)
        Me.GroupBoxData.Controls.Add(Me.TextBoxCutDepth_Inch)
        Me.GroupBoxData.Controls.Add(Me.TextBoxCutDepth_Metric)
        Me.GroupBoxData.Controls.Add(Me.LabelSpeed)
        Me.GroupBoxData.Controls.Add(Me.TextBoxSpeed_Inch)
        Me.GroupBoxData.Controls.Add(Me.TextBoxSpeed_Metric)
        Me.GroupBoxData.Controls.Add(Me.LabelFeed)
        Me.GroupBoxData.Controls.Add(Me.TextBoxFeed_Inch)
        Me.GroupBoxData.Controls.Add(Me.TextBoxFeed_Metric)
        Me.GroupBoxData.Controls.Add(Me.LabelNote)
        Me.GroupBoxData.Controls.Add(Me.TextBoxNote)
        resources.ApplyResources(Me.GroupBoxData, "GroupBoxData")
        Me.GroupBoxData.Name = "GroupBoxData"
        Me.GroupBoxData.TabStop = False
        '
        'LabelInch
        '
        resources.ApplyResources(Me.LabelInch, "LabelInch")
        Me.LabelInch.Name = "LabelInch"
        '
        'LabelMetric
        '
        resources.ApplyResources(Me.LabelMetric, "LabelMetric")
        Me.LabelMetric.Name = "LabelMetric"
        '
        'LabelToolDiameter
        '
        resources.ApplyResources(Me.LabelToolDiameter, "LabelToolDiameter")
        Me.LabelToolDiameter.Name = "LabelToolDiameter"
        '
        'TextBoxToolDiameter_Inch
        '
        resources.ApplyResources(Me.TextBoxToolDiameter_Inch, "TextBoxToolDiameter_Inch")
        Me.TextBoxToolDiameter_Inch.Name = "TextBoxToolDiameter_Inch"
        '
        'TextBoxToolDiameter_Metric
        '
        resources.ApplyResources(Me.TextBoxToolDiameter_Metric, "TextBoxToolDiameter_Metric")
        Me.TextBoxToolDiameter_Metric.Name = "TextBoxToolDiameter_Metric"
        '
        'LabelCutDepth
        '
        resources.ApplyResources(Me.LabelCutDepth, "LabelCutDepth")
        Me.LabelCutDepth.Name = "LabelCutDepth"
        '
        'TextBoxCutDepth_Inch
        '
        resources.ApplyResources(Me.TextBoxCutDepth_Inch, "TextBoxCutDepth_Inch")
        Me.TextBoxCutDepth_Inch.Name = "TextBoxCutDepth_Inch"
        '
        'TextBoxCutDepth_Metric
        '
        resources.ApplyResources(Me.TextBoxCutDepth_Metric, "TextBoxCutDepth_Metric")
        Me.TextBoxCutDepth_Metric.Name = "TextBoxCutDepth_Metric"
        '
        'LabelSpeed
        '
        resources.ApplyResources(Me.LabelSpeed, "LabelSpeed")
        Me.LabelSpeed.Name = "LabelSpeed"
        '
        'TextBoxSpeed_Inch
        '
        resources.ApplyResources(Me.TextBoxSpeed_Inch, "TextBoxSpeed_Inch")
        Me.TextBoxSpeed_Inch.Name = "TextBoxSpeed_Inch"
        '
        'TextBoxSpeed_Metric
        '
        resources.ApplyResources(Me.TextBoxSpeed_Metric, "TextBoxSpeed_Metric")
        Me.TextBoxSpeed_Metric.Name = "TextBoxSpeed_Metric"
        '
        'LabelFeed
        '
        resources.ApplyResources(Me.LabelFeed, "LabelFeed")
        Me.LabelFeed.Name = "LabelFeed"
        '
        'TextBoxFeed_Inch
        '
        resources.ApplyResources(Me.TextBoxFeed_Inch, "TextBoxFeed_Inch")
        Me.TextBoxFeed_Inch.Name = "TextBoxFeed_Inch"
        '
        'TextBoxFeed_Metric
        '
        resources.ApplyResources(Me.TextBoxFeed_Metric, "TextBoxFeed_Metric")
        Me.TextBoxFeed_Metric.Name = "TextBoxFeed_Metric"
        '
        'LabelNote
        '
        resources.ApplyResources(Me.LabelNote, "LabelNote")
        Me.LabelNote.Name = "LabelNote"
        '
        'TextBoxNote
        '
        Me.TextBoxNote.AcceptsReturn = True
        resources.ApplyResources(Me.TextBoxNote, "TextBoxNote")
        Me.TextBoxNote.Name = "TextBoxNote"
        '
        'frmAddEditSpeedFeedData
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddEditSpeedFeedData"
        Me.ShowInTaskbar = False
        Me.GroupBoxData.ResumeLayout(False)
        Me.GroupBoxData.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxData As System.Windows.Forms.GroupBox
    Friend WithEvents LabelInch As System.Windows.Forms.Label
    Friend WithEvents LabelMetric As System.Windows.Forms.Label
    Friend WithEvents LabelToolDiameter As System.Windows.Forms.Label
    Friend WithEvents TextBoxToolDiameter_Inch As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxToolDiameter_Metric As System.Windows.Forms.TextBox
    Friend WithEvents LabelCutDepth As System.Windows.Forms.Label
    Friend WithEvents TextBoxCutDepth_Inch As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCutDepth_Metric As System.Windows.Forms.TextBox
    Friend WithEvents LabelSpeed As System.Windows.Forms.Label
    Friend WithEvents TextBoxSpeed_Inch As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSpeed_Metric As System.Windows.Forms.TextBox
    Friend WithEvents LabelFeed As System.Windows.Forms.Label
    Friend WithEvents TextBoxFeed_Inch As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFeed_Metric As System.Windows.Forms.TextBox
    Friend WithEvents LabelNote As System.Windows.Forms.Label
    Friend WithEvents TextBoxNote As System.Windows.Forms.TextBox

End Class
