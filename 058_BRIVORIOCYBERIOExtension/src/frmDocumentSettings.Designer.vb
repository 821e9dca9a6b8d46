<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentSettings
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentSettings))
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBoxDefaultTechnology = New System.Windows.Forms.GroupBox
        Me.CustomComboDefaultGroup = New CustomCombo
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxSpeedFeeds = New System.Windows.Forms.GroupBox
        Me.CustomComboMaterialConditions = New CustomCombo
        Me.CustomComboMaterialClasses = New CustomCombo
        Me.CustomComboStandards = New CustomCombo
        Me.NumericUpDownZFeedrateFactor = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelSFMaterialCondition = New System.Windows.Forms.Label
        Me.LabelSFMaterialClass = New System.Windows.Forms.Label
        Me.LabelSFStandard = New System.Windows.Forms.Label
        Me.GroupBoxPartType = New System.Windows.Forms.GroupBox
        Me.CustomComboPartTypes = New CustomCombo
        Me.GroupBoxDefaultTechnology.SuspendLayout()
        Me.GroupBoxSpeedFeeds.SuspendLayout()
        CType(Me.NumericUpDownZFeedrateFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPartType.SuspendLayout()
        Me.SuspendLayout()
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
        'GroupBoxDefaultTechnology
        '
        Me.GroupBoxDefaultTechnology.Controls.Add(Me.CustomComboDefaultGroup)
        resources.ApplyResources(Me.GroupBoxDefaultTechnology, "GroupBoxDefaultTechnology")
        Me.GroupBoxDefaultTechnology.Name = "GroupBoxDefaultTechnology"
        Me.GroupBoxDefaultTechnology.TabStop = False
        '
        'CustomComboDefaultGroup
        '
        Me.CustomComboDefaultGroup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomComboDefaultGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboDefaultGroup.FormattingEnabled = True
        Me.CustomComboDefaultGroup.ImageList = Me.ImageList1
        resources.ApplyResources(Me.CustomComboDefaultGroup, "CustomComboDefaultGroup")
        Me.CustomComboDefaultGroup.Name = "CustomComboDefaultGroup"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Database")
        Me.ImageList1.Images.SetKeyName(1, "NoDatabase")
        '
        'GroupBoxSpeedFeeds
        '
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.CustomComboMaterialConditions)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.CustomComboMaterialClasses)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.CustomComboStandards)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.NumericUpDownZFeedrateFactor)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.Label1)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.LabelSFMaterialCondition)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.LabelSFMaterialClass)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.LabelSFStandard)
        resources.ApplyResources(Me.GroupBoxSpeedFeeds, "GroupBoxSpeedFeeds")
        Me.GroupBoxSpeedFeeds.Name = "GroupBoxSpeedFeeds"
        Me.GroupBoxSpeedFeeds.TabStop = False
        '
        'CustomComboMaterialConditions
        '
        Me.CustomComboMaterialConditions.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomComboMaterialConditions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboMaterialConditions.FormattingEnabled = True
        Me.CustomComboMaterialConditions.ImageList = Me.ImageList1
        resources.ApplyResources(Me.CustomComboMaterialConditions, "CustomComboMaterialConditions")
        Me.CustomComboMaterialConditions.Name = "CustomComboMaterialConditions"
        '
        'CustomComboMaterialClasses
        '
        Me.CustomComboMaterialClasses.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomComboMaterialClasses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboMaterialClasses.FormattingEnabled = True
        Me.CustomComboMaterialClasses.ImageList = Me.ImageList1
        resources.ApplyResources(Me.CustomComboMaterialClasses, "CustomComboMaterialClasses")
        Me.CustomComboMaterialClasses.Name = "CustomComboMaterialClasses"
        '
        'CustomComboStandards
        '
        Me.CustomComboStandards.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomComboStandards.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboStandards.FormattingEnabled = True
        Me.CustomComboStandards.ImageList = Me.ImageList1
        resources.ApplyResources(Me.CustomComboStandards, "CustomComboStandards")
        Me.CustomComboStandards.Name = "CustomComboStandards"
        '
        'NumericUpDownZFeedrateFactor
        '
        Me.NumericUpDownZFeedrateFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NumericUpDownZFeedrateFactor, "NumericUpDownZFeedrateFactor")
        Me.NumericUpDownZFeedrateFactor.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownZFeedrateFactor.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownZFeedrateFactor.Name = "NumericUpDownZFeedrateFactor"
        Me.NumericUpDownZFeedrateFactor.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LabelSFMaterialCondition
        '
        resources.ApplyResources(Me.LabelSFMaterialCondition, "LabelSFMaterialCondition")
        Me.LabelSFMaterialCondition.Name = "LabelSFMaterialCondition"
        '
        'LabelSFMaterialClass
        '
        resources.ApplyResources(Me.LabelSFMaterialClass, "LabelSFMaterialClass")
        Me.LabelSFMaterialClass.Name = "LabelSFMaterialClass"
        '
        'LabelSFStandard
        '
        resources.ApplyResources(Me.LabelSFStandard, "LabelSFStandard")
        Me.LabelSFStandard.Name = "LabelSFStandard"
        '
        'GroupBoxPartType
        '
        Me.GroupBoxPartType.Controls.Add(Me.CustomComboPartTypes)
        resources.ApplyResources(Me.GroupBoxPartType, "GroupBoxPartType")
        Me.GroupBoxPartType.Name = "GroupBoxPartType"
        Me.GroupBoxPartType.TabStop = False
        '
        'CustomComboPartTypes
        '
        Me.CustomComboPartTypes.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CustomComboPartTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomComboPartTypes.FormattingEnabled = True
        Me.CustomComboPartTypes.ImageList = Me.ImageList1
        resources.ApplyResources(Me.CustomComboPartTypes, "CustomComboPartTypes")
        Me.CustomComboPartTypes.Name = "CustomComboPartTypes"
        '
        'frmDocumentSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxDefaultTechnology)
        Me.Controls.Add(Me.GroupBoxSpeedFeeds)
        Me.Controls.Add(Me.GroupBoxPartType)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDocumentSettings"
        Me.ShowInTaskbar = False
        Me.GroupBoxDefaultTechnology.ResumeLayout(False)
        Me.GroupBoxSpeedFeeds.ResumeLayout(False)
        Me.GroupBoxSpeedFeeds.PerformLayout()
        CType(Me.NumericUpDownZFeedrateFactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPartType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDefaultTechnology As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxSpeedFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDownZFeedrateFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelSFMaterialCondition As System.Windows.Forms.Label
    Friend WithEvents LabelSFMaterialClass As System.Windows.Forms.Label
    Friend WithEvents LabelSFStandard As System.Windows.Forms.Label
    Friend WithEvents GroupBoxPartType As System.Windows.Forms.GroupBox
    Friend WithEvents CustomComboPartTypes As CustomCombo
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CustomComboDefaultGroup As CustomCombo
    Friend WithEvents CustomComboMaterialConditions As CustomCombo
    Friend WithEvents CustomComboMaterialClasses As CustomCombo
    Friend WithEvents CustomComboStandards As CustomCombo
End Class
