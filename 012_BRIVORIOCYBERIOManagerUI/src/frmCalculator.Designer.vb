<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculator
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalculator))
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.GroupBoxCalculator = New System.Windows.Forms.GroupBox
        Me.GroupBoxrequiredData = New System.Windows.Forms.GroupBox
        Me.CheckBoxMaxRPM = New System.Windows.Forms.CheckBox
        Me.LblDiameter = New System.Windows.Forms.Label
        Me.TextBoxPitch = New System.Windows.Forms.TextBox
        Me.LblPitch = New System.Windows.Forms.Label
        Me.TextBoxMaxRPM = New System.Windows.Forms.TextBox
        Me.LblFlutes = New System.Windows.Forms.Label
        Me.TextBoxDiameter = New System.Windows.Forms.TextBox
        Me.TextBoxFlutes = New System.Windows.Forms.TextBox
        Me.TextBoxDepthOfCut = New System.Windows.Forms.TextBox
        Me.LblDepthOfCut = New System.Windows.Forms.Label
        Me.ComboBoxCalcStyle = New System.Windows.Forms.ComboBox
        Me.LblOperationStyle = New System.Windows.Forms.Label
        Me.ComboBoxUnit = New System.Windows.Forms.ComboBox
        Me.LblUnit = New System.Windows.Forms.Label
        Me.GroupBoxResults = New System.Windows.Forms.GroupBox
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonGraph = New System.Windows.Forms.Button
        Me.ButtonAddresults = New System.Windows.Forms.Button
        Me.ButtonClearResults = New System.Windows.Forms.Button
        Me.ButtonCalculate = New System.Windows.Forms.Button
        Me.TextBoxFeedIPM = New System.Windows.Forms.TextBox
        Me.LblFeedIPM = New System.Windows.Forms.Label
        Me.TextBoxMRR = New System.Windows.Forms.TextBox
        Me.LblMRR = New System.Windows.Forms.Label
        Me.TextBoxPower = New System.Windows.Forms.TextBox
        Me.LblPower = New System.Windows.Forms.Label
        Me.TextBoxRPM = New System.Windows.Forms.TextBox
        Me.LblRPM = New System.Windows.Forms.Label
        Me.LblFeedIPT = New System.Windows.Forms.Label
        Me.TextBoxSpeed = New System.Windows.Forms.TextBox
        Me.TextBoxFeedIPT = New System.Windows.Forms.TextBox
        Me.TextBoxFeedPR = New System.Windows.Forms.TextBox
        Me.LblFeedPR = New System.Windows.Forms.Label
        Me.LblSpeed = New System.Windows.Forms.Label
        Me.ComboBoxPartMaterialCondition = New System.Windows.Forms.ComboBox
        Me.ComboBoxToolMaterial = New System.Windows.Forms.ComboBox
        Me.LabelToolMaterial = New System.Windows.Forms.Label
        Me.ComboBoxOperationStyle = New System.Windows.Forms.ComboBox
        Me.LabelOperationStyle = New System.Windows.Forms.Label
        Me.LabelPartMaterialCondition = New System.Windows.Forms.Label
        Me.ComboBoxPartMaterialClass = New System.Windows.Forms.ComboBox
        Me.LabelPartMaterialClass = New System.Windows.Forms.Label
        Me.ComboBoxStandards = New System.Windows.Forms.ComboBox
        Me.LabelStandard = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.UltraExpandableGroupBox1 = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.GroupBoxCalculator.SuspendLayout()
        Me.GroupBoxrequiredData.SuspendLayout()
        Me.GroupBoxResults.SuspendLayout()
        CType(Me.UltraExpandableGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExpandableGroupBox1.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxCalculator
        '
        Me.GroupBoxCalculator.Controls.Add(Me.GroupBoxrequiredData)
        Me.GroupBoxCalculator.Controls.Add(Me.GroupBoxResults)
        resources.ApplyResources(Me.GroupBoxCalculator, "GroupBoxCalculator")
        Me.GroupBoxCalculator.Name = "GroupBoxCalculator"
        Me.GroupBoxCalculator.TabStop = False
        '
        'GroupBoxrequiredData
        '
        Me.GroupBoxrequiredData.Controls.Add(Me.CheckBoxMaxRPM)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblDiameter)
        Me.GroupBoxrequiredData.Controls.Add(Me.TextBoxPitch)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblPitch)
        Me.GroupBoxrequiredData.Controls.Add(Me.TextBoxMaxRPM)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblFlutes)
        Me.GroupBoxrequiredData.Controls.Add(Me.TextBoxDiameter)
        Me.GroupBoxrequiredData.Controls.Add(Me.TextBoxFlutes)
        Me.GroupBoxrequiredData.Controls.Add(Me.TextBoxDepthOfCut)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblDepthOfCut)
        Me.GroupBoxrequiredData.Controls.Add(Me.ComboBoxCalcStyle)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblOperationStyle)
        Me.GroupBoxrequiredData.Controls.Add(Me.ComboBoxUnit)
        Me.GroupBoxrequiredData.Controls.Add(Me.LblUnit)
        resources.ApplyResources(Me.GroupBoxrequiredData, "GroupBoxrequiredData")
        Me.GroupBoxrequiredData.Name = "GroupBoxrequiredData"
        Me.GroupBoxrequiredData.TabStop = False
        '
        'CheckBoxMaxRPM
        '
        resources.ApplyResources(Me.CheckBoxMaxRPM, "CheckBoxMaxRPM")
        Me.CheckBoxMaxRPM.Name = "CheckBoxMaxRPM"
        Me.CheckBoxMaxRPM.TabStop = False
        Me.CheckBoxMaxRPM.UseVisualStyleBackColor = True
        '
        'LblDiameter
        '
        resources.ApplyResources(Me.LblDiameter, "LblDiameter")
        Me.LblDiameter.Name = "LblDiameter"
        '
        'TextBoxPitch
        '
        resources.ApplyResources(Me.TextBoxPitch, "TextBoxPitch")
        Me.TextBoxPitch.Name = "TextBoxPitch"
        '
        'LblPitch
        '
        resources.ApplyResources(Me.LblPitch, "LblPitch")
        Me.LblPitch.Name = "LblPitch"
        '
        'TextBoxMaxRPM
        '
        resources.ApplyResources(Me.TextBoxMaxRPM, "TextBoxMaxRPM")
        Me.TextBoxMaxRPM.Name = "TextBoxMaxRPM"
        '
        'LblFlutes
        '
        resources.ApplyResources(Me.LblFlutes, "LblFlutes")
        Me.LblFlutes.Name = "LblFlutes"
        '
        'TextBoxDiameter
        '
        resources.ApplyResources(Me.TextBoxDiameter, "TextBoxDiameter")
        Me.TextBoxDiameter.Name = "TextBoxDiameter"
        '
        'TextBoxFlutes
        '
        resources.ApplyResources(Me.TextBoxFlutes, "TextBoxFlutes")
        Me.TextBoxFlutes.Name = "TextBoxFlutes"
        '
        'TextBoxDepthOfCut
        '
        resources.ApplyResources(Me.TextBoxDepthOfCut, "TextBoxDepthOfCut")
        Me.TextBoxDepthOfCut.Name = "TextBoxDepthOfCut"
        '
        'LblDepthOfCut
        '
        resources.ApplyResources(Me.LblDepthOfCut, "LblDepthOfCut")
        Me.LblDepthOfCut.Name = "LblDepthOfCut"
        '
        'ComboBoxCalcStyle
        '
        Me.ComboBoxCalcStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxCalcStyle, "ComboBoxCalcStyle")
        Me.ComboBoxCalcStyle.Name = "ComboBoxCalcStyle"
        '
        'LblOperationStyle
        '
        resources.ApplyResources(Me.LblOperationStyle, "LblOperationStyle")
        Me.LblOperationStyle.Name = "LblOperationStyle"
        '
        'ComboBoxUnit
        '
        Me.ComboBoxUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxUnit, "ComboBoxUnit")
        Me.ComboBoxUnit.Name = "ComboBoxUnit"
        '
        'LblUnit
        '
        resources.ApplyResources(Me.LblUnit, "LblUnit")
        Me.LblUnit.Name = "LblUnit"
        '
        'GroupBoxResults
        '
        Me.GroupBoxResults.Controls.Add(Me.ButtonPrint)
        Me.GroupBoxResults.Controls.Add(Me.ButtonSave)
        Me.GroupBoxResults.Controls.Add(Me.ButtonGraph)
        Me.GroupBoxResults.Controls.Add(Me.ButtonAddresults)
        Me.GroupBoxResults.Controls.Add(Me.ButtonClearResults)
        Me.GroupBoxResults.Controls.Add(Me.ButtonCalculate)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxFeedIPM)
        Me.GroupBoxResults.Controls.Add(Me.LblFeedIPM)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxMRR)
        Me.GroupBoxResults.Controls.Add(Me.LblMRR)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxPower)
        Me.GroupBoxResults.Controls.Add(Me.LblPower)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxRPM)
        Me.GroupBoxResults.Controls.Add(Me.LblRPM)
        Me.GroupBoxResults.Controls.Add(Me.LblFeedIPT)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxSpeed)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxFeedIPT)
        Me.GroupBoxResults.Controls.Add(Me.TextBoxFeedPR)
        Me.GroupBoxResults.Controls.Add(Me.LblFeedPR)
        Me.GroupBoxResults.Controls.Add(Me.LblSpeed)
        resources.ApplyResources(Me.GroupBoxResults, "GroupBoxResults")
        Me.GroupBoxResults.Name = "GroupBoxResults"
        Me.GroupBoxResults.TabStop = False
        '
        'ButtonPrint
        '
        resources.ApplyResources(Me.ButtonPrint, "ButtonPrint")
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        resources.ApplyResources(Me.ButtonSave, "ButtonSave")
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonGraph
        '
        resources.ApplyResources(Me.ButtonGraph, "ButtonGraph")
        Me.ButtonGraph.Name = "ButtonGraph"
        Me.ButtonGraph.UseVisualStyleBackColor = True
        '
        'ButtonAddresults
        '
        resources.ApplyResources(Me.ButtonAddresults, "ButtonAddresults")
        Me.ButtonAddresults.Name = "ButtonAddresults"
        Me.ButtonAddresults.UseVisualStyleBackColor = True
        '
        'ButtonClearResults
        '
        resources.ApplyResources(Me.ButtonClearResults, "ButtonClearResults")
        Me.ButtonClearResults.Name = "ButtonClearResults"
        Me.ButtonClearResults.UseVisualStyleBackColor = True
        '
        'ButtonCalculate
        '
        resources.ApplyResources(Me.ButtonCalculate, "ButtonCalculate")
        Me.ButtonCalculate.Name = "ButtonCalculate"
        Me.ButtonCalculate.UseVisualStyleBackColor = True
        '
        'TextBoxFeedIPM
        '
        Me.TextBoxFeedIPM.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.TextBoxFeedIPM, "TextBoxFeedIPM")
        Me.TextBoxFeedIPM.Name = "TextBoxFeedIPM"
        '
        'LblFeedIPM
        '
        resources.ApplyResources(Me.LblFeedIPM, "LblFeedIPM")
        Me.LblFeedIPM.Name = "LblFeedIPM"
        '
        'TextBoxMRR
        '
        resources.ApplyResources(Me.TextBoxMRR, "TextBoxMRR")
        Me.TextBoxMRR.Name = "TextBoxMRR"
        Me.TextBoxMRR.ReadOnly = True
        Me.TextBoxMRR.TabStop = False
        '
        'LblMRR
        '
        resources.ApplyResources(Me.LblMRR, "LblMRR")
        Me.LblMRR.Name = "LblMRR"
        '
        'TextBoxPower
        '
        resources.ApplyResources(Me.TextBoxPower, "TextBoxPower")
        Me.TextBoxPower.Name = "TextBoxPower"
        Me.TextBoxPower.ReadOnly = True
        Me.TextBoxPower.TabStop = False
        '
        'LblPower
        '
        resources.ApplyResources(Me.LblPower, "LblPower")
        Me.LblPower.Name = "LblPower"
        '
        'TextBoxRPM
        '
        resources.ApplyResources(Me.TextBoxRPM, "TextBoxRPM")
        Me.TextBoxRPM.Name = "TextBoxRPM"
        '
        'LblRPM
        '
        resources.ApplyResources(Me.LblRPM, "LblRPM")
        Me.LblRPM.Name = "LblRPM"
        '
        'LblFeedIPT
        '
        resources.ApplyResources(Me.LblFeedIPT, "LblFeedIPT")
        Me.LblFeedIPT.Name = "LblFeedIPT"
        '
        'TextBoxSpeed
        '
        Me.TextBoxSpeed.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.TextBoxSpeed, "TextBoxSpeed")
        Me.TextBoxSpeed.Name = "TextBoxSpeed"
        '
        'TextBoxFeedIPT
        '
        Me.TextBoxFeedIPT.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.TextBoxFeedIPT, "TextBoxFeedIPT")
        Me.TextBoxFeedIPT.Name = "TextBoxFeedIPT"
        '
        'TextBoxFeedPR
        '
        Me.TextBoxFeedPR.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.TextBoxFeedPR, "TextBoxFeedPR")
        Me.TextBoxFeedPR.Name = "TextBoxFeedPR"
        '
        'LblFeedPR
        '
        resources.ApplyResources(Me.LblFeedPR, "LblFeedPR")
        Me.LblFeedPR.Name = "LblFeedPR"
        '
        'LblSpeed
        '
        resources.ApplyResources(Me.LblSpeed, "LblSpeed")
        Me.LblSpeed.Name = "LblSpeed"
        '
        'ComboBoxPartMaterialCondition
        '
        Me.ComboBoxPartMaterialCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPartMaterialCondition.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxPartMaterialCondition, "ComboBoxPartMaterialCondition")
        Me.ComboBoxPartMaterialCondition.Name = "ComboBoxPartMaterialCondition"
        '
        'ComboBoxToolMaterial
        '
        Me.ComboBoxToolMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxToolMaterial.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxToolMaterial, "ComboBoxToolMaterial")
        Me.ComboBoxToolMaterial.Name = "ComboBoxToolMaterial"
        '
        'LabelToolMaterial
        '
        resources.ApplyResources(Me.LabelToolMaterial, "LabelToolMaterial")
        Me.LabelToolMaterial.Name = "LabelToolMaterial"
        '
        'ComboBoxOperationStyle
        '
        Me.ComboBoxOperationStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOperationStyle.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxOperationStyle, "ComboBoxOperationStyle")
        Me.ComboBoxOperationStyle.Name = "ComboBoxOperationStyle"
        '
        'LabelOperationStyle
        '
        resources.ApplyResources(Me.LabelOperationStyle, "LabelOperationStyle")
        Me.LabelOperationStyle.Name = "LabelOperationStyle"
        '
        'LabelPartMaterialCondition
        '
        resources.ApplyResources(Me.LabelPartMaterialCondition, "LabelPartMaterialCondition")
        Me.LabelPartMaterialCondition.Name = "LabelPartMaterialCondition"
        '
        'ComboBoxPartMaterialClass
        '
        Me.ComboBoxPartMaterialClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPartMaterialClass.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxPartMaterialClass, "ComboBoxPartMaterialClass")
        Me.ComboBoxPartMaterialClass.Name = "ComboBoxPartMaterialClass"
        '
        'LabelPartMaterialClass
        '
        resources.ApplyResources(Me.LabelPartMaterialClass, "LabelPartMaterialClass")
        Me.LabelPartMaterialClass.Name = "LabelPartMaterialClass"
        '
        'ComboBoxStandards
        '
        Me.ComboBoxStandards.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStandards.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxStandards, "ComboBoxStandards")
        Me.ComboBoxStandards.Name = "ComboBoxStandards"
        '
        'LabelStandard
        '
        resources.ApplyResources(Me.LabelStandard, "LabelStandard")
        Me.LabelStandard.Name = "LabelStandard"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ArrowUp.ico")
        Me.ImageList1.Images.SetKeyName(1, "ArrowDown.ico")
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'ButtonExit
        '
        resources.ApplyResources(Me.ButtonExit, "ButtonExit")
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'UltraExpandableGroupBox1
        '
        appearance1.BackColor = System.Drawing.SystemColors.Control
        appearance1.BackColor2 = System.Drawing.SystemColors.Control
        Me.UltraExpandableGroupBox1.ContentAreaAppearance = appearance1
        Me.UltraExpandableGroupBox1.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        resources.ApplyResources(Me.UltraExpandableGroupBox1, "UltraExpandableGroupBox1")
        Me.UltraExpandableGroupBox1.ExpandedSize = New System.Drawing.Size(665, 162)
        Me.UltraExpandableGroupBox1.Name = "UltraExpandableGroupBox1"
        Me.UltraExpandableGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ComboBoxPartMaterialCondition)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ComboBoxStandards)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ComboBoxToolMaterial)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelStandard)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelToolMaterial)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelPartMaterialClass)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ComboBoxOperationStyle)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ComboBoxPartMaterialClass)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelOperationStyle)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelPartMaterialCondition)
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanel1, "UltraExpandableGroupBoxPanel1")
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        '
        'frmCalculator
        '
        Me.AcceptButton = Me.ButtonCalculate
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonExit
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.GroupBoxCalculator)
        Me.Controls.Add(Me.UltraExpandableGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalculator"
        Me.GroupBoxCalculator.ResumeLayout(False)
        Me.GroupBoxrequiredData.ResumeLayout(False)
        Me.GroupBoxrequiredData.PerformLayout()
        Me.GroupBoxResults.ResumeLayout(False)
        Me.GroupBoxResults.PerformLayout()
        CType(Me.UltraExpandableGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExpandableGroupBox1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxCalculator As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxrequiredData As System.Windows.Forms.GroupBox
    Friend WithEvents LblDiameter As System.Windows.Forms.Label
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents LblPitch As System.Windows.Forms.Label
    Friend WithEvents TextBoxMaxRPM As System.Windows.Forms.TextBox
    Friend WithEvents LblFlutes As System.Windows.Forms.Label
    Friend WithEvents TextBoxDepthOfCut As System.Windows.Forms.TextBox
    Friend WithEvents LblDepthOfCut As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCalcStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LblOperationStyle As System.Windows.Forms.Label
    Friend WithEvents ComboBoxUnit As System.Windows.Forms.ComboBox
    Friend WithEvents LblUnit As System.Windows.Forms.Label
    Friend WithEvents GroupBoxResults As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxMRR As System.Windows.Forms.TextBox
    Friend WithEvents LblMRR As System.Windows.Forms.Label
    Friend WithEvents TextBoxPower As System.Windows.Forms.TextBox
    Friend WithEvents LblPower As System.Windows.Forms.Label
    Friend WithEvents TextBoxRPM As System.Windows.Forms.TextBox
    Friend WithEvents LblRPM As System.Windows.Forms.Label
    Friend WithEvents LblFeedIPT As System.Windows.Forms.Label
    Friend WithEvents TextBoxFeedPR As System.Windows.Forms.TextBox
    Friend WithEvents LblFeedPR As System.Windows.Forms.Label
    Friend WithEvents LblSpeed As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ComboBoxToolMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents LabelToolMaterial As System.Windows.Forms.Label
    Friend WithEvents LabelOperationStyle As System.Windows.Forms.Label
    Friend WithEvents LabelPartMaterialCondition As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPartMaterialClass As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPartMaterialClass As System.Windows.Forms.Label
    Friend WithEvents ComboBoxStandards As System.Windows.Forms.ComboBox
    Friend WithEvents LabelStandard As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPartMaterialCondition As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxOperationStyle As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxDiameter As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFlutes As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSpeed As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFeedIPT As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFeedIPM As System.Windows.Forms.TextBox
    Friend WithEvents LblFeedIPM As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CheckBoxMaxRPM As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents ButtonGraph As System.Windows.Forms.Button
    Friend WithEvents ButtonAddresults As System.Windows.Forms.Button
    Friend WithEvents ButtonClearResults As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonShowOutput As System.Windows.Forms.Button
    Friend WithEvents UltraExpandableGroupBox1 As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
End Class
