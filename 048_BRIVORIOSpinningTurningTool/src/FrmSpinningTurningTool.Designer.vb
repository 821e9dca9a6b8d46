<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSpinningTurningTool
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSpinningTurningTool))
        Me.TabsTool = New System.Windows.Forms.TabControl()
        Me.TabGeometry = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EspritParameterEnum1 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.Lbl_4108 = New System.Windows.Forms.Label()
        Me.Lbl_4107 = New System.Windows.Forms.Label()
        Me.Lbl_4106 = New System.Windows.Forms.Label()
        Me.Lbl_4105 = New System.Windows.Forms.Label()
        Me.Lbl_4104 = New System.Windows.Forms.Label()
        Me.Lbl_4103 = New System.Windows.Forms.Label()
        Me.Lbl_4101 = New System.Windows.Forms.Label()
        Me.Lbl_4100 = New System.Windows.Forms.Label()
        Me.EspritParameterText1 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText9 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText2 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText8 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText7 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText4 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText6 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText5 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.GrpToolShifts = New System.Windows.Forms.GroupBox()
        Me.EspritParameterText18 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText17 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText16 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.GrpToolChange = New System.Windows.Forms.GroupBox()
        Me.EspritParameterText15 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText14 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText13 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterEnum7 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.EspritParameterEnum6 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.EspritParameterEnum5 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.GrpCommonParameters = New System.Windows.Forms.GroupBox()
        Me.EspritParameterText3 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterEnum2 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.Lbl_CutColor = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.EspritParameterText12 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.Cmb_857 = New System.Windows.Forms.ComboBox()
        Me.Cmb_856 = New System.Windows.Forms.ComboBox()
        Me.Lbl_857 = New System.Windows.Forms.Label()
        Me.Lbl_856 = New System.Windows.Forms.Label()
        Me.EspritParameterEnum4 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.EspritParameterEnum3 = New BRIVORIO.CustomTechControls.ESPRITParameterEnum()
        Me.EspritParameterText11 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.EspritParameterText10 = New BRIVORIO.CustomTechControls.ESPRITParameterText()
        Me.GroupComment = New System.Windows.Forms.GroupBox()
        Me.TxtComment = New System.Windows.Forms.TextBox()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.CmdHelp = New System.Windows.Forms.Button()
        Me.TabsTool.SuspendLayout()
        Me.TabGeometry.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabGeneral.SuspendLayout()
        Me.GrpToolShifts.SuspendLayout()
        Me.GrpToolChange.SuspendLayout()
        Me.GrpCommonParameters.SuspendLayout()
        Me.GroupComment.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabsTool
        '
        Me.TabsTool.Controls.Add(Me.TabGeometry)
        Me.TabsTool.Controls.Add(Me.TabGeneral)
        resources.ApplyResources(Me.TabsTool, "TabsTool")
        Me.TabsTool.Name = "TabsTool"
        Me.TabsTool.SelectedIndex = 0
        '
        'TabGeometry
        '
        Me.TabGeometry.BackColor = System.Drawing.Color.Transparent
        Me.TabGeometry.Controls.Add(Me.GroupBox1)
        Me.TabGeometry.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.TabGeometry, "TabGeometry")
        Me.TabGeometry.Name = "TabGeometry"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EspritParameterEnum1)
        Me.GroupBox1.Controls.Add(Me.Lbl_4108)
        Me.GroupBox1.Controls.Add(Me.Lbl_4107)
        Me.GroupBox1.Controls.Add(Me.Lbl_4106)
        Me.GroupBox1.Controls.Add(Me.Lbl_4105)
        Me.GroupBox1.Controls.Add(Me.Lbl_4104)
        Me.GroupBox1.Controls.Add(Me.Lbl_4103)
        Me.GroupBox1.Controls.Add(Me.Lbl_4101)
        Me.GroupBox1.Controls.Add(Me.Lbl_4100)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText1)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText9)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText2)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText8)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText7)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText4)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText6)
        Me.GroupBox1.Controls.Add(Me.EspritParameterText5)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'EspritParameterEnum1
        '
        Me.EspritParameterEnum1.CaptionWidth = 160
        Me.EspritParameterEnum1.CLCode = 813
        resources.ApplyResources(Me.EspritParameterEnum1, "EspritParameterEnum1")
        Me.EspritParameterEnum1.Name = "EspritParameterEnum1"
        Me.EspritParameterEnum1.ParameterName = Nothing
        Me.EspritParameterEnum1.ShowIcons = False
        Me.EspritParameterEnum1.ToolTipText = Nothing
        '
        'Lbl_4108
        '
        resources.ApplyResources(Me.Lbl_4108, "Lbl_4108")
        Me.Lbl_4108.Name = "Lbl_4108"
        '
        'Lbl_4107
        '
        resources.ApplyResources(Me.Lbl_4107, "Lbl_4107")
        Me.Lbl_4107.Name = "Lbl_4107"
        '
        'Lbl_4106
        '
        resources.ApplyResources(Me.Lbl_4106, "Lbl_4106")
        Me.Lbl_4106.Name = "Lbl_4106"
        '
        'Lbl_4105
        '
        resources.ApplyResources(Me.Lbl_4105, "Lbl_4105")
        Me.Lbl_4105.Name = "Lbl_4105"
        '
        'Lbl_4104
        '
        resources.ApplyResources(Me.Lbl_4104, "Lbl_4104")
        Me.Lbl_4104.Name = "Lbl_4104"
        '
        'Lbl_4103
        '
        resources.ApplyResources(Me.Lbl_4103, "Lbl_4103")
        Me.Lbl_4103.Name = "Lbl_4103"
        '
        'Lbl_4101
        '
        resources.ApplyResources(Me.Lbl_4101, "Lbl_4101")
        Me.Lbl_4101.Name = "Lbl_4101"
        '
        'Lbl_4100
        '
        resources.ApplyResources(Me.Lbl_4100, "Lbl_4100")
        Me.Lbl_4100.Name = "Lbl_4100"
        '
        'EspritParameterText1
        '
        Me.EspritParameterText1.CaptionWidth = 0
        Me.EspritParameterText1.CLCode = 4100
        resources.ApplyResources(Me.EspritParameterText1, "EspritParameterText1")
        Me.EspritParameterText1.Name = "EspritParameterText1"
        Me.EspritParameterText1.ParameterName = Nothing
        Me.EspritParameterText1.ToolTipText = Nothing
        Me.EspritParameterText1.TrailingDigits = 4
        '
        'EspritParameterText9
        '
        Me.EspritParameterText9.CaptionWidth = 0
        Me.EspritParameterText9.CLCode = 4108
        resources.ApplyResources(Me.EspritParameterText9, "EspritParameterText9")
        Me.EspritParameterText9.Name = "EspritParameterText9"
        Me.EspritParameterText9.ParameterName = Nothing
        Me.EspritParameterText9.ToolTipText = Nothing
        Me.EspritParameterText9.TrailingDigits = 4
        '
        'EspritParameterText2
        '
        Me.EspritParameterText2.CaptionWidth = 0
        Me.EspritParameterText2.CLCode = 4101
        resources.ApplyResources(Me.EspritParameterText2, "EspritParameterText2")
        Me.EspritParameterText2.Name = "EspritParameterText2"
        Me.EspritParameterText2.ParameterName = Nothing
        Me.EspritParameterText2.ToolTipText = Nothing
        Me.EspritParameterText2.TrailingDigits = 4
        '
        'EspritParameterText8
        '
        Me.EspritParameterText8.CaptionWidth = 0
        Me.EspritParameterText8.CLCode = 4107
        resources.ApplyResources(Me.EspritParameterText8, "EspritParameterText8")
        Me.EspritParameterText8.Name = "EspritParameterText8"
        Me.EspritParameterText8.ParameterName = Nothing
        Me.EspritParameterText8.ToolTipText = Nothing
        Me.EspritParameterText8.TrailingDigits = 4
        '
        'EspritParameterText7
        '
        Me.EspritParameterText7.CaptionWidth = 0
        Me.EspritParameterText7.CLCode = 4106
        resources.ApplyResources(Me.EspritParameterText7, "EspritParameterText7")
        Me.EspritParameterText7.Name = "EspritParameterText7"
        Me.EspritParameterText7.ParameterName = Nothing
        Me.EspritParameterText7.ToolTipText = Nothing
        Me.EspritParameterText7.TrailingDigits = 4
        '
        'EspritParameterText4
        '
        Me.EspritParameterText4.CaptionWidth = 0
        Me.EspritParameterText4.CLCode = 4103
        resources.ApplyResources(Me.EspritParameterText4, "EspritParameterText4")
        Me.EspritParameterText4.Name = "EspritParameterText4"
        Me.EspritParameterText4.ParameterName = Nothing
        Me.EspritParameterText4.ToolTipText = Nothing
        Me.EspritParameterText4.TrailingDigits = 4
        '
        'EspritParameterText6
        '
        Me.EspritParameterText6.CaptionWidth = 0
        Me.EspritParameterText6.CLCode = 4105
        resources.ApplyResources(Me.EspritParameterText6, "EspritParameterText6")
        Me.EspritParameterText6.Name = "EspritParameterText6"
        Me.EspritParameterText6.ParameterName = Nothing
        Me.EspritParameterText6.ToolTipText = Nothing
        Me.EspritParameterText6.TrailingDigits = 4
        '
        'EspritParameterText5
        '
        Me.EspritParameterText5.CaptionWidth = 0
        Me.EspritParameterText5.CLCode = 4104
        resources.ApplyResources(Me.EspritParameterText5, "EspritParameterText5")
        Me.EspritParameterText5.Name = "EspritParameterText5"
        Me.EspritParameterText5.ParameterName = Nothing
        Me.EspritParameterText5.ToolTipText = Nothing
        Me.EspritParameterText5.TrailingDigits = 4
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TabGeneral
        '
        Me.TabGeneral.BackColor = System.Drawing.Color.Transparent
        Me.TabGeneral.Controls.Add(Me.GrpToolShifts)
        Me.TabGeneral.Controls.Add(Me.GrpToolChange)
        Me.TabGeneral.Controls.Add(Me.GrpCommonParameters)
        resources.ApplyResources(Me.TabGeneral, "TabGeneral")
        Me.TabGeneral.Name = "TabGeneral"
        '
        'GrpToolShifts
        '
        Me.GrpToolShifts.Controls.Add(Me.EspritParameterText18)
        Me.GrpToolShifts.Controls.Add(Me.EspritParameterText17)
        Me.GrpToolShifts.Controls.Add(Me.EspritParameterText16)
        resources.ApplyResources(Me.GrpToolShifts, "GrpToolShifts")
        Me.GrpToolShifts.Name = "GrpToolShifts"
        Me.GrpToolShifts.TabStop = False
        '
        'EspritParameterText18
        '
        Me.EspritParameterText18.CaptionWidth = 160
        Me.EspritParameterText18.CLCode = 526
        resources.ApplyResources(Me.EspritParameterText18, "EspritParameterText18")
        Me.EspritParameterText18.Name = "EspritParameterText18"
        Me.EspritParameterText18.ParameterName = Nothing
        Me.EspritParameterText18.ToolTipText = Nothing
        Me.EspritParameterText18.TrailingDigits = 4
        '
        'EspritParameterText17
        '
        Me.EspritParameterText17.CaptionWidth = 0
        Me.EspritParameterText17.CLCode = 127
        resources.ApplyResources(Me.EspritParameterText17, "EspritParameterText17")
        Me.EspritParameterText17.Name = "EspritParameterText17"
        Me.EspritParameterText17.ParameterName = Nothing
        Me.EspritParameterText17.ToolTipText = Nothing
        Me.EspritParameterText17.TrailingDigits = 4
        '
        'EspritParameterText16
        '
        Me.EspritParameterText16.CaptionWidth = 0
        Me.EspritParameterText16.CLCode = 860
        resources.ApplyResources(Me.EspritParameterText16, "EspritParameterText16")
        Me.EspritParameterText16.Name = "EspritParameterText16"
        Me.EspritParameterText16.ParameterName = Nothing
        Me.EspritParameterText16.ToolTipText = Nothing
        Me.EspritParameterText16.TrailingDigits = 4
        '
        'GrpToolChange
        '
        Me.GrpToolChange.Controls.Add(Me.EspritParameterText15)
        Me.GrpToolChange.Controls.Add(Me.EspritParameterText14)
        Me.GrpToolChange.Controls.Add(Me.EspritParameterText13)
        Me.GrpToolChange.Controls.Add(Me.EspritParameterEnum7)
        Me.GrpToolChange.Controls.Add(Me.EspritParameterEnum6)
        Me.GrpToolChange.Controls.Add(Me.EspritParameterEnum5)
        resources.ApplyResources(Me.GrpToolChange, "GrpToolChange")
        Me.GrpToolChange.Name = "GrpToolChange"
        Me.GrpToolChange.TabStop = False
        '
        'EspritParameterText15
        '
        Me.EspritParameterText15.CaptionWidth = 0
        Me.EspritParameterText15.CLCode = 159
        resources.ApplyResources(Me.EspritParameterText15, "EspritParameterText15")
        Me.EspritParameterText15.Name = "EspritParameterText15"
        Me.EspritParameterText15.ParameterName = Nothing
        Me.EspritParameterText15.ToolTipText = Nothing
        Me.EspritParameterText15.TrailingDigits = 4
        '
        'EspritParameterText14
        '
        Me.EspritParameterText14.CaptionWidth = 160
        Me.EspritParameterText14.CLCode = 158
        resources.ApplyResources(Me.EspritParameterText14, "EspritParameterText14")
        Me.EspritParameterText14.Name = "EspritParameterText14"
        Me.EspritParameterText14.ParameterName = Nothing
        Me.EspritParameterText14.ToolTipText = Nothing
        Me.EspritParameterText14.TrailingDigits = 4
        '
        'EspritParameterText13
        '
        Me.EspritParameterText13.CaptionWidth = 0
        Me.EspritParameterText13.CLCode = 157
        resources.ApplyResources(Me.EspritParameterText13, "EspritParameterText13")
        Me.EspritParameterText13.Name = "EspritParameterText13"
        Me.EspritParameterText13.ParameterName = Nothing
        Me.EspritParameterText13.ToolTipText = Nothing
        Me.EspritParameterText13.TrailingDigits = 4
        '
        'EspritParameterEnum7
        '
        Me.EspritParameterEnum7.CaptionWidth = 0
        Me.EspritParameterEnum7.CLCode = 1771
        resources.ApplyResources(Me.EspritParameterEnum7, "EspritParameterEnum7")
        Me.EspritParameterEnum7.Name = "EspritParameterEnum7"
        Me.EspritParameterEnum7.ParameterName = Nothing
        Me.EspritParameterEnum7.ShowIcons = False
        Me.EspritParameterEnum7.ToolTipText = Nothing
        '
        'EspritParameterEnum6
        '
        Me.EspritParameterEnum6.CaptionWidth = 0
        Me.EspritParameterEnum6.CLCode = 1772
        resources.ApplyResources(Me.EspritParameterEnum6, "EspritParameterEnum6")
        Me.EspritParameterEnum6.Name = "EspritParameterEnum6"
        Me.EspritParameterEnum6.ParameterName = Nothing
        Me.EspritParameterEnum6.ShowIcons = False
        Me.EspritParameterEnum6.ToolTipText = Nothing
        '
        'EspritParameterEnum5
        '
        Me.EspritParameterEnum5.CaptionWidth = 160
        Me.EspritParameterEnum5.CLCode = 1770
        resources.ApplyResources(Me.EspritParameterEnum5, "EspritParameterEnum5")
        Me.EspritParameterEnum5.Name = "EspritParameterEnum5"
        Me.EspritParameterEnum5.ParameterName = Nothing
        Me.EspritParameterEnum5.ShowIcons = False
        Me.EspritParameterEnum5.ToolTipText = Nothing
        '
        'GrpCommonParameters
        '
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterText3)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterEnum2)
        Me.GrpCommonParameters.Controls.Add(Me.Lbl_CutColor)
        Me.GrpCommonParameters.Controls.Add(Me.Button1)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterText12)
        Me.GrpCommonParameters.Controls.Add(Me.Cmb_857)
        Me.GrpCommonParameters.Controls.Add(Me.Cmb_856)
        Me.GrpCommonParameters.Controls.Add(Me.Lbl_857)
        Me.GrpCommonParameters.Controls.Add(Me.Lbl_856)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterEnum4)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterEnum3)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterText11)
        Me.GrpCommonParameters.Controls.Add(Me.EspritParameterText10)
        resources.ApplyResources(Me.GrpCommonParameters, "GrpCommonParameters")
        Me.GrpCommonParameters.Name = "GrpCommonParameters"
        Me.GrpCommonParameters.TabStop = False
        '
        'EspritParameterText3
        '
        Me.EspritParameterText3.CaptionWidth = 160
        Me.EspritParameterText3.CLCode = 2501
        resources.ApplyResources(Me.EspritParameterText3, "EspritParameterText3")
        Me.EspritParameterText3.Name = "EspritParameterText3"
        Me.EspritParameterText3.ParameterName = Nothing
        Me.EspritParameterText3.ToolTipText = Nothing
        Me.EspritParameterText3.TrailingDigits = 4
        '
        'EspritParameterEnum2
        '
        Me.EspritParameterEnum2.CaptionWidth = 160
        Me.EspritParameterEnum2.CLCode = 402
        resources.ApplyResources(Me.EspritParameterEnum2, "EspritParameterEnum2")
        Me.EspritParameterEnum2.Name = "EspritParameterEnum2"
        Me.EspritParameterEnum2.ParameterName = Nothing
        Me.EspritParameterEnum2.ShowIcons = True
        Me.EspritParameterEnum2.ToolTipText = Nothing
        '
        'Lbl_CutColor
        '
        resources.ApplyResources(Me.Lbl_CutColor, "Lbl_CutColor")
        Me.Lbl_CutColor.Name = "Lbl_CutColor"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'EspritParameterText12
        '
        Me.EspritParameterText12.CaptionWidth = 160
        Me.EspritParameterText12.CLCode = 121
        resources.ApplyResources(Me.EspritParameterText12, "EspritParameterText12")
        Me.EspritParameterText12.Name = "EspritParameterText12"
        Me.EspritParameterText12.ParameterName = Nothing
        Me.EspritParameterText12.ToolTipText = Nothing
        Me.EspritParameterText12.TrailingDigits = 4
        '
        'Cmb_857
        '
        Me.Cmb_857.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_857.FormattingEnabled = True
        resources.ApplyResources(Me.Cmb_857, "Cmb_857")
        Me.Cmb_857.Name = "Cmb_857"
        '
        'Cmb_856
        '
        Me.Cmb_856.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_856.FormattingEnabled = True
        resources.ApplyResources(Me.Cmb_856, "Cmb_856")
        Me.Cmb_856.Name = "Cmb_856"
        '
        'Lbl_857
        '
        resources.ApplyResources(Me.Lbl_857, "Lbl_857")
        Me.Lbl_857.Name = "Lbl_857"
        '
        'Lbl_856
        '
        resources.ApplyResources(Me.Lbl_856, "Lbl_856")
        Me.Lbl_856.Name = "Lbl_856"
        '
        'EspritParameterEnum4
        '
        Me.EspritParameterEnum4.CaptionWidth = 160
        Me.EspritParameterEnum4.CLCode = 214
        resources.ApplyResources(Me.EspritParameterEnum4, "EspritParameterEnum4")
        Me.EspritParameterEnum4.Name = "EspritParameterEnum4"
        Me.EspritParameterEnum4.ParameterName = Nothing
        Me.EspritParameterEnum4.ShowIcons = False
        Me.EspritParameterEnum4.ToolTipText = Nothing
        '
        'EspritParameterEnum3
        '
        Me.EspritParameterEnum3.CaptionWidth = 160
        Me.EspritParameterEnum3.CLCode = 195
        resources.ApplyResources(Me.EspritParameterEnum3, "EspritParameterEnum3")
        Me.EspritParameterEnum3.Name = "EspritParameterEnum3"
        Me.EspritParameterEnum3.ParameterName = Nothing
        Me.EspritParameterEnum3.ShowIcons = False
        Me.EspritParameterEnum3.ToolTipText = Nothing
        '
        'EspritParameterText11
        '
        Me.EspritParameterText11.CaptionWidth = 160
        Me.EspritParameterText11.CLCode = 101
        resources.ApplyResources(Me.EspritParameterText11, "EspritParameterText11")
        Me.EspritParameterText11.Name = "EspritParameterText11"
        Me.EspritParameterText11.ParameterName = Nothing
        Me.EspritParameterText11.ToolTipText = Nothing
        Me.EspritParameterText11.TrailingDigits = 4
        '
        'EspritParameterText10
        '
        Me.EspritParameterText10.CaptionWidth = 160
        Me.EspritParameterText10.CLCode = 498
        resources.ApplyResources(Me.EspritParameterText10, "EspritParameterText10")
        Me.EspritParameterText10.Name = "EspritParameterText10"
        Me.EspritParameterText10.ParameterName = Nothing
        Me.EspritParameterText10.ToolTipText = Nothing
        Me.EspritParameterText10.TrailingDigits = 4
        '
        'GroupComment
        '
        Me.GroupComment.Controls.Add(Me.TxtComment)
        resources.ApplyResources(Me.GroupComment, "GroupComment")
        Me.GroupComment.Name = "GroupComment"
        Me.GroupComment.TabStop = False
        '
        'TxtComment
        '
        Me.TxtComment.AcceptsReturn = True
        resources.ApplyResources(Me.TxtComment, "TxtComment")
        Me.TxtComment.Name = "TxtComment"
        '
        'CmdOK
        '
        Me.CmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.CmdOK, "CmdOK")
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.UseVisualStyleBackColor = True
        '
        'CmdCancel
        '
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CmdCancel, "CmdCancel")
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.UseVisualStyleBackColor = True
        '
        'CmdHelp
        '
        Me.CmdHelp.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.CmdHelp, "CmdHelp")
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.UseVisualStyleBackColor = True
        '
        'FrmSpinningTurningTool
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.GroupComment)
        Me.Controls.Add(Me.TabsTool)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSpinningTurningTool"
        Me.TabsTool.ResumeLayout(False)
        Me.TabGeometry.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabGeneral.ResumeLayout(False)
        Me.GrpToolShifts.ResumeLayout(False)
        Me.GrpToolChange.ResumeLayout(False)
        Me.GrpCommonParameters.ResumeLayout(False)
        Me.GrpCommonParameters.PerformLayout()
        Me.GroupComment.ResumeLayout(False)
        Me.GroupComment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabsTool As System.Windows.Forms.TabControl
    Friend WithEvents TabGeometry As System.Windows.Forms.TabPage
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupComment As System.Windows.Forms.GroupBox
    Friend WithEvents TxtComment As System.Windows.Forms.TextBox
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents GrpCommonParameters As System.Windows.Forms.GroupBox
    Friend WithEvents GrpToolShifts As System.Windows.Forms.GroupBox
    Friend WithEvents GrpToolChange As System.Windows.Forms.GroupBox
    Friend WithEvents EspritParameterText1 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText2 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText7 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText6 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText5 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText4 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText9 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText8 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText12 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText11 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText10 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterEnum4 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterEnum3 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterEnum7 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterEnum6 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterEnum5 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterText15 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText14 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText13 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText18 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText17 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents EspritParameterText16 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents Cmb_856 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_856 As System.Windows.Forms.Label
    Friend WithEvents Cmb_857 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_857 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Lbl_CutColor As System.Windows.Forms.Label
    Friend WithEvents Lbl_4108 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4107 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4106 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4105 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4104 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4103 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4101 As System.Windows.Forms.Label
    Friend WithEvents Lbl_4100 As System.Windows.Forms.Label
    Friend WithEvents EspritParameterEnum1 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterEnum2 As BRIVORIO.CustomTechControls.ESPRITParameterEnum
    Friend WithEvents EspritParameterText3 As BRIVORIO.CustomTechControls.ESPRITParameterText
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
End Class
