Partial Class SettingsReader
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsReader))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.buttonHelp = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.pnParameters = New System.Windows.Forms.Panel()
        Me.gbMaterialAndWorkpieceData = New System.Windows.Forms.GroupBox()
        Me.btnAddNozzlePosition = New System.Windows.Forms.Button()
        Me.cbNozzlePosition = New StretchCombo()
        Me.lblNozzlePosition = New System.Windows.Forms.Label()
        Me.btnAddMachiningFluid = New System.Windows.Forms.Button()
        Me.cbMachiningFluid = New StretchCombo()
        Me.lblMachiningFluid = New System.Windows.Forms.Label()
        Me.btnAddSurfaceFinish = New System.Windows.Forms.Button()
        Me.cbSurfaceFinish = New StretchCombo()
        Me.btnAddMachiningType = New System.Windows.Forms.Button()
        Me.btnAddMaterialThickness = New System.Windows.Forms.Button()
        Me.btnAddWorkpieceMaterial = New System.Windows.Forms.Button()
        Me.btnAddWireMaterial = New System.Windows.Forms.Button()
        Me.btnAddWireDiameter = New System.Windows.Forms.Button()
        Me.cbMaterialThickness = New StretchCombo()
        Me.cbWorkpieceMaterial = New StretchCombo()
        Me.cbWire = New StretchCombo()
        Me.cbWireDiameter = New StretchCombo()
        Me.lblSurfaceFinish = New System.Windows.Forms.Label()
        Me.lblMaterialThickness = New System.Windows.Forms.Label()
        Me.lblWorkpieceMaterial = New System.Windows.Forms.Label()
        Me.lblWireMaterial = New System.Windows.Forms.Label()
        Me.lblWireDiameter = New System.Windows.Forms.Label()
        Me.lblMachiningType = New System.Windows.Forms.Label()
        Me.cbMachiningType = New StretchCombo()
        Me.gbSeriesTechnology = New System.Windows.Forms.GroupBox()
        Me.btnAddControl = New System.Windows.Forms.Button()
        Me.cbControlType = New StretchCombo()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.ButtonAddMachines = New System.Windows.Forms.Button()
        Me.cbUnit = New StretchCombo()
        Me.cbMachine = New StretchCombo()
        Me.label26 = New System.Windows.Forms.Label()
        Me.label27 = New System.Windows.Forms.Label()
        Me.gbDatabases = New System.Windows.Forms.GroupBox()
        Me.ButtonCreateReset = New System.Windows.Forms.Button()
        Me.cbDatabases = New StretchCombo()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbAIC = New StretchCombo()
        Me.lblOutputAIC = New System.Windows.Forms.Label()
        Me.lblOutputSFCC = New System.Windows.Forms.Label()
        Me.cbSFCC = New StretchCombo()
        Me.gbPunchAndDieClearance = New System.Windows.Forms.GroupBox()
        Me.lblClearance = New System.Windows.Forms.Label()
        Me.TextBoxClearance = New System.Windows.Forms.TextBox()
        Me.groupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonAddCuts = New System.Windows.Forms.Button()
        Me.DataGridViewOffset = New System.Windows.Forms.DataGridView()
        Me.lblCutStrategy = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.label13 = New System.Windows.Forms.Label()
        Me.label14 = New System.Windows.Forms.Label()
        Me.label15 = New System.Windows.Forms.Label()
        Me.label16 = New System.Windows.Forms.Label()
        Me.label18 = New System.Windows.Forms.Label()
        Me.label17 = New System.Windows.Forms.Label()
        Me.label19 = New System.Windows.Forms.Label()
        Me.label20 = New System.Windows.Forms.Label()
        Me.label21 = New System.Windows.Forms.Label()
        Me.label22 = New System.Windows.Forms.Label()
        Me.cbStrategy = New StretchCombo()
        Me.contextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.menuItemEditProp = New System.Windows.Forms.MenuItem()
        Me.menuItem2 = New System.Windows.Forms.MenuItem()
        Me.menuItem3 = New System.Windows.Forms.MenuItem()
        Me.menuItem4 = New System.Windows.Forms.MenuItem()
        Me.menuItem5 = New System.Windows.Forms.MenuItem()
        Me.menuItem6 = New System.Windows.Forms.MenuItem()
        Me.menuItem7 = New System.Windows.Forms.MenuItem()
        Me.cbShowData = New System.Windows.Forms.CheckBox()
        Me.pnOffset = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFeedrate = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbAICData = New System.Windows.Forms.GroupBox()
        Me.DataGridViewAic = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewCutsSettings = New System.Windows.Forms.DataGridView()
        Me.DataGridViewCutData = New System.Windows.Forms.DataGridView()
        Me.DataGridViewFeedrate = New System.Windows.Forms.DataGridView()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.BackgroundWorkerLoadEntities = New System.ComponentModel.BackgroundWorker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbCutsCount = New StretchCombo()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridViewPrecision = New System.Windows.Forms.DataGridView()
        Me.p1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.p10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelAicSfcc = New System.Windows.Forms.Panel()
        Me.PanelPrecision = New System.Windows.Forms.Panel()
        Me.PanelButtons = New System.Windows.Forms.Panel()
        Me.PanelDisclaimer = New System.Windows.Forms.Panel()
        Me.pnParameters.SuspendLayout()
        Me.gbMaterialAndWorkpieceData.SuspendLayout()
        Me.gbSeriesTechnology.SuspendLayout()
        Me.gbDatabases.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.gbPunchAndDieClearance.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        CType(Me.DataGridViewOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnOffset.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbAICData.SuspendLayout()
        CType(Me.DataGridViewAic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewCutsSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewCutData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewFeedrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewPrecision, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAicSfcc.SuspendLayout()
        Me.PanelPrecision.SuspendLayout()
        Me.PanelButtons.SuspendLayout()
        Me.PanelDisclaimer.SuspendLayout()
        Me.SuspendLayout()
        '
        'buttonHelp
        '
        resources.ApplyResources(Me.buttonHelp, "buttonHelp")
        Me.buttonHelp.Name = "buttonHelp"
        '
        'buttonCancel
        '
        resources.ApplyResources(Me.buttonCancel, "buttonCancel")
        Me.buttonCancel.Name = "buttonCancel"
        '
        'buttonOk
        '
        resources.ApplyResources(Me.buttonOk, "buttonOk")
        Me.buttonOk.Name = "buttonOk"
        '
        'pnParameters
        '
        Me.pnParameters.Controls.Add(Me.gbMaterialAndWorkpieceData)
        Me.pnParameters.Controls.Add(Me.gbSeriesTechnology)
        Me.pnParameters.Controls.Add(Me.gbDatabases)
        resources.ApplyResources(Me.pnParameters, "pnParameters")
        Me.pnParameters.Name = "pnParameters"
        '
        'gbMaterialAndWorkpieceData
        '
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddNozzlePosition)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbNozzlePosition)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblNozzlePosition)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddMachiningFluid)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbMachiningFluid)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblMachiningFluid)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddSurfaceFinish)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbSurfaceFinish)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddMachiningType)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddMaterialThickness)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddWorkpieceMaterial)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddWireMaterial)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.btnAddWireDiameter)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbMaterialThickness)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbWorkpieceMaterial)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbWire)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbWireDiameter)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblSurfaceFinish)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblMaterialThickness)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblWorkpieceMaterial)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblWireMaterial)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblWireDiameter)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.lblMachiningType)
        Me.gbMaterialAndWorkpieceData.Controls.Add(Me.cbMachiningType)
        Me.gbMaterialAndWorkpieceData.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.gbMaterialAndWorkpieceData, "gbMaterialAndWorkpieceData")
        Me.gbMaterialAndWorkpieceData.Name = "gbMaterialAndWorkpieceData"
        Me.gbMaterialAndWorkpieceData.TabStop = False
        '
        'btnAddNozzlePosition
        '
        resources.ApplyResources(Me.btnAddNozzlePosition, "btnAddNozzlePosition")
        Me.btnAddNozzlePosition.Name = "btnAddNozzlePosition"
        Me.btnAddNozzlePosition.UseVisualStyleBackColor = True
        '
        'cbNozzlePosition
        '
        Me.cbNozzlePosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbNozzlePosition, "cbNozzlePosition")
        Me.cbNozzlePosition.Name = "cbNozzlePosition"
        '
        'lblNozzlePosition
        '
        resources.ApplyResources(Me.lblNozzlePosition, "lblNozzlePosition")
        Me.lblNozzlePosition.Name = "lblNozzlePosition"
        '
        'btnAddMachiningFluid
        '
        resources.ApplyResources(Me.btnAddMachiningFluid, "btnAddMachiningFluid")
        Me.btnAddMachiningFluid.Name = "btnAddMachiningFluid"
        Me.btnAddMachiningFluid.UseVisualStyleBackColor = True
        '
        'cbMachiningFluid
        '
        Me.cbMachiningFluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbMachiningFluid, "cbMachiningFluid")
        Me.cbMachiningFluid.Name = "cbMachiningFluid"
        '
        'lblMachiningFluid
        '
        resources.ApplyResources(Me.lblMachiningFluid, "lblMachiningFluid")
        Me.lblMachiningFluid.Name = "lblMachiningFluid"
        '
        'btnAddSurfaceFinish
        '
        resources.ApplyResources(Me.btnAddSurfaceFinish, "btnAddSurfaceFinish")
        Me.btnAddSurfaceFinish.Name = "btnAddSurfaceFinish"
        Me.btnAddSurfaceFinish.UseVisualStyleBackColor = True
        '
        'cbSurfaceFinish
        '
        Me.cbSurfaceFinish.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbSurfaceFinish, "cbSurfaceFinish")
        Me.cbSurfaceFinish.Name = "cbSurfaceFinish"
        '
        'btnAddMachiningType
        '
        resources.ApplyResources(Me.btnAddMachiningType, "btnAddMachiningType")
        Me.btnAddMachiningType.Name = "btnAddMachiningType"
        Me.btnAddMachiningType.UseVisualStyleBackColor = True
        '
        'btnAddMaterialThickness
        '
        resources.ApplyResources(Me.btnAddMaterialThickness, "btnAddMaterialThickness")
        Me.btnAddMaterialThickness.Name = "btnAddMaterialThickness"
        Me.btnAddMaterialThickness.UseVisualStyleBackColor = True
        '
        'btnAddWorkpieceMaterial
        '
        resources.ApplyResources(Me.btnAddWorkpieceMaterial, "btnAddWorkpieceMaterial")
        Me.btnAddWorkpieceMaterial.Name = "btnAddWorkpieceMaterial"
        Me.btnAddWorkpieceMaterial.UseVisualStyleBackColor = True
        '
        'btnAddWireMaterial
        '
        resources.ApplyResources(Me.btnAddWireMaterial, "btnAddWireMaterial")
        Me.btnAddWireMaterial.Name = "btnAddWireMaterial"
        Me.btnAddWireMaterial.UseVisualStyleBackColor = True
        '
        'btnAddWireDiameter
        '
        resources.ApplyResources(Me.btnAddWireDiameter, "btnAddWireDiameter")
        Me.btnAddWireDiameter.Name = "btnAddWireDiameter"
        Me.btnAddWireDiameter.UseVisualStyleBackColor = True
        '
        'cbMaterialThickness
        '
        Me.cbMaterialThickness.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbMaterialThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbMaterialThickness, "cbMaterialThickness")
        Me.cbMaterialThickness.Name = "cbMaterialThickness"
        '
        'cbWorkpieceMaterial
        '
        Me.cbWorkpieceMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbWorkpieceMaterial, "cbWorkpieceMaterial")
        Me.cbWorkpieceMaterial.Name = "cbWorkpieceMaterial"
        '
        'cbWire
        '
        Me.cbWire.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbWire, "cbWire")
        Me.cbWire.Name = "cbWire"
        '
        'cbWireDiameter
        '
        Me.cbWireDiameter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbWireDiameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbWireDiameter, "cbWireDiameter")
        Me.cbWireDiameter.Name = "cbWireDiameter"
        '
        'lblSurfaceFinish
        '
        resources.ApplyResources(Me.lblSurfaceFinish, "lblSurfaceFinish")
        Me.lblSurfaceFinish.Name = "lblSurfaceFinish"
        '
        'lblMaterialThickness
        '
        resources.ApplyResources(Me.lblMaterialThickness, "lblMaterialThickness")
        Me.lblMaterialThickness.Name = "lblMaterialThickness"
        '
        'lblWorkpieceMaterial
        '
        resources.ApplyResources(Me.lblWorkpieceMaterial, "lblWorkpieceMaterial")
        Me.lblWorkpieceMaterial.Name = "lblWorkpieceMaterial"
        '
        'lblWireMaterial
        '
        resources.ApplyResources(Me.lblWireMaterial, "lblWireMaterial")
        Me.lblWireMaterial.Name = "lblWireMaterial"
        '
        'lblWireDiameter
        '
        resources.ApplyResources(Me.lblWireDiameter, "lblWireDiameter")
        Me.lblWireDiameter.Name = "lblWireDiameter"
        '
        'lblMachiningType
        '
        resources.ApplyResources(Me.lblMachiningType, "lblMachiningType")
        Me.lblMachiningType.Name = "lblMachiningType"
        '
        'cbMachiningType
        '
        Me.cbMachiningType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbMachiningType, "cbMachiningType")
        Me.cbMachiningType.Name = "cbMachiningType"
        '
        'gbSeriesTechnology
        '
        Me.gbSeriesTechnology.Controls.Add(Me.btnAddControl)
        Me.gbSeriesTechnology.Controls.Add(Me.cbControlType)
        Me.gbSeriesTechnology.Controls.Add(Me.lblControl)
        Me.gbSeriesTechnology.Controls.Add(Me.ButtonAddMachines)
        Me.gbSeriesTechnology.Controls.Add(Me.cbUnit)
        Me.gbSeriesTechnology.Controls.Add(Me.cbMachine)
        Me.gbSeriesTechnology.Controls.Add(Me.label26)
        Me.gbSeriesTechnology.Controls.Add(Me.label27)
        Me.gbSeriesTechnology.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.gbSeriesTechnology, "gbSeriesTechnology")
        Me.gbSeriesTechnology.Name = "gbSeriesTechnology"
        Me.gbSeriesTechnology.TabStop = False
        '
        'btnAddControl
        '
        Me.btnAddControl.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.btnAddControl, "btnAddControl")
        Me.btnAddControl.Name = "btnAddControl"
        Me.btnAddControl.UseVisualStyleBackColor = False
        '
        'cbControlType
        '
        Me.cbControlType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbControlType, "cbControlType")
        Me.cbControlType.Name = "cbControlType"
        '
        'lblControl
        '
        resources.ApplyResources(Me.lblControl, "lblControl")
        Me.lblControl.Name = "lblControl"
        '
        'ButtonAddMachines
        '
        Me.ButtonAddMachines.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ButtonAddMachines, "ButtonAddMachines")
        Me.ButtonAddMachines.Name = "ButtonAddMachines"
        Me.ButtonAddMachines.UseVisualStyleBackColor = False
        '
        'cbUnit
        '
        Me.cbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbUnit, "cbUnit")
        Me.cbUnit.Name = "cbUnit"
        '
        'cbMachine
        '
        Me.cbMachine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbMachine, "cbMachine")
        Me.cbMachine.Name = "cbMachine"
        '
        'label26
        '
        resources.ApplyResources(Me.label26, "label26")
        Me.label26.Name = "label26"
        '
        'label27
        '
        resources.ApplyResources(Me.label27, "label27")
        Me.label27.Name = "label27"
        '
        'gbDatabases
        '
        Me.gbDatabases.Controls.Add(Me.ButtonCreateReset)
        Me.gbDatabases.Controls.Add(Me.cbDatabases)
        Me.gbDatabases.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.gbDatabases, "gbDatabases")
        Me.gbDatabases.Name = "gbDatabases"
        Me.gbDatabases.TabStop = False
        '
        'ButtonCreateReset
        '
        resources.ApplyResources(Me.ButtonCreateReset, "ButtonCreateReset")
        Me.ButtonCreateReset.Name = "ButtonCreateReset"
        Me.ButtonCreateReset.UseVisualStyleBackColor = True
        '
        'cbDatabases
        '
        Me.cbDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbDatabases, "cbDatabases")
        Me.cbDatabases.Name = "cbDatabases"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbAIC)
        Me.GroupBox6.Controls.Add(Me.lblOutputAIC)
        Me.GroupBox6.Controls.Add(Me.lblOutputSFCC)
        Me.GroupBox6.Controls.Add(Me.cbSFCC)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'cbAIC
        '
        Me.cbAIC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbAIC, "cbAIC")
        Me.cbAIC.Name = "cbAIC"
        '
        'lblOutputAIC
        '
        resources.ApplyResources(Me.lblOutputAIC, "lblOutputAIC")
        Me.lblOutputAIC.Name = "lblOutputAIC"
        '
        'lblOutputSFCC
        '
        resources.ApplyResources(Me.lblOutputSFCC, "lblOutputSFCC")
        Me.lblOutputSFCC.Name = "lblOutputSFCC"
        '
        'cbSFCC
        '
        Me.cbSFCC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbSFCC, "cbSFCC")
        Me.cbSFCC.Name = "cbSFCC"
        '
        'gbPunchAndDieClearance
        '
        resources.ApplyResources(Me.gbPunchAndDieClearance, "gbPunchAndDieClearance")
        Me.gbPunchAndDieClearance.Controls.Add(Me.lblClearance)
        Me.gbPunchAndDieClearance.Controls.Add(Me.TextBoxClearance)
        Me.gbPunchAndDieClearance.Name = "gbPunchAndDieClearance"
        Me.gbPunchAndDieClearance.TabStop = False
        '
        'lblClearance
        '
        resources.ApplyResources(Me.lblClearance, "lblClearance")
        Me.lblClearance.Name = "lblClearance"
        '
        'TextBoxClearance
        '
        resources.ApplyResources(Me.TextBoxClearance, "TextBoxClearance")
        Me.TextBoxClearance.Name = "TextBoxClearance"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.ButtonAddCuts)
        Me.groupBox3.Controls.Add(Me.DataGridViewOffset)
        Me.groupBox3.Controls.Add(Me.lblCutStrategy)
        Me.groupBox3.Controls.Add(Me.label12)
        Me.groupBox3.Controls.Add(Me.label13)
        Me.groupBox3.Controls.Add(Me.label14)
        Me.groupBox3.Controls.Add(Me.label15)
        Me.groupBox3.Controls.Add(Me.label16)
        Me.groupBox3.Controls.Add(Me.label18)
        Me.groupBox3.Controls.Add(Me.label17)
        Me.groupBox3.Controls.Add(Me.label19)
        Me.groupBox3.Controls.Add(Me.label20)
        Me.groupBox3.Controls.Add(Me.label21)
        Me.groupBox3.Controls.Add(Me.label22)
        Me.groupBox3.Controls.Add(Me.cbStrategy)
        Me.groupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.groupBox3, "groupBox3")
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.TabStop = False
        '
        'ButtonAddCuts
        '
        resources.ApplyResources(Me.ButtonAddCuts, "ButtonAddCuts")
        Me.ButtonAddCuts.Name = "ButtonAddCuts"
        Me.ButtonAddCuts.UseVisualStyleBackColor = True
        '
        'DataGridViewOffset
        '
        Me.DataGridViewOffset.AllowUserToAddRows = False
        Me.DataGridViewOffset.AllowUserToDeleteRows = False
        Me.DataGridViewOffset.AllowUserToResizeColumns = False
        Me.DataGridViewOffset.AllowUserToResizeRows = False
        Me.DataGridViewOffset.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewOffset.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewOffset.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.DataGridViewOffset, "DataGridViewOffset")
        Me.DataGridViewOffset.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewOffset.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewOffset.Name = "DataGridViewOffset"
        Me.DataGridViewOffset.ReadOnly = True
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewOffset.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        '
        'lblCutStrategy
        '
        resources.ApplyResources(Me.lblCutStrategy, "lblCutStrategy")
        Me.lblCutStrategy.Name = "lblCutStrategy"
        '
        'label12
        '
        resources.ApplyResources(Me.label12, "label12")
        Me.label12.Name = "label12"
        '
        'label13
        '
        resources.ApplyResources(Me.label13, "label13")
        Me.label13.Name = "label13"
        '
        'label14
        '
        resources.ApplyResources(Me.label14, "label14")
        Me.label14.Name = "label14"
        '
        'label15
        '
        resources.ApplyResources(Me.label15, "label15")
        Me.label15.Name = "label15"
        '
        'label16
        '
        resources.ApplyResources(Me.label16, "label16")
        Me.label16.Name = "label16"
        '
        'label18
        '
        resources.ApplyResources(Me.label18, "label18")
        Me.label18.Name = "label18"
        '
        'label17
        '
        resources.ApplyResources(Me.label17, "label17")
        Me.label17.Name = "label17"
        '
        'label19
        '
        resources.ApplyResources(Me.label19, "label19")
        Me.label19.Name = "label19"
        '
        'label20
        '
        resources.ApplyResources(Me.label20, "label20")
        Me.label20.Name = "label20"
        '
        'label21
        '
        resources.ApplyResources(Me.label21, "label21")
        Me.label21.Name = "label21"
        '
        'label22
        '
        resources.ApplyResources(Me.label22, "label22")
        Me.label22.Name = "label22"
        '
        'cbStrategy
        '
        Me.cbStrategy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbStrategy, "cbStrategy")
        Me.cbStrategy.Name = "cbStrategy"
        '
        'contextMenu1
        '
        Me.contextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItemEditProp, Me.menuItem2, Me.menuItem3, Me.menuItem4, Me.menuItem5, Me.menuItem6, Me.menuItem7})
        '
        'menuItemEditProp
        '
        Me.menuItemEditProp.Index = 0
        resources.ApplyResources(Me.menuItemEditProp, "menuItemEditProp")
        '
        'menuItem2
        '
        Me.menuItem2.Index = 1
        resources.ApplyResources(Me.menuItem2, "menuItem2")
        '
        'menuItem3
        '
        Me.menuItem3.Index = 2
        resources.ApplyResources(Me.menuItem3, "menuItem3")
        '
        'menuItem4
        '
        Me.menuItem4.Index = 3
        resources.ApplyResources(Me.menuItem4, "menuItem4")
        '
        'menuItem5
        '
        Me.menuItem5.Index = 4
        resources.ApplyResources(Me.menuItem5, "menuItem5")
        '
        'menuItem6
        '
        Me.menuItem6.Index = 5
        resources.ApplyResources(Me.menuItem6, "menuItem6")
        '
        'menuItem7
        '
        Me.menuItem7.Index = 6
        resources.ApplyResources(Me.menuItem7, "menuItem7")
        '
        'cbShowData
        '
        resources.ApplyResources(Me.cbShowData, "cbShowData")
        Me.cbShowData.Name = "cbShowData"
        Me.cbShowData.UseVisualStyleBackColor = True
        '
        'pnOffset
        '
        Me.pnOffset.Controls.Add(Me.groupBox3)
        Me.pnOffset.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.pnOffset, "pnOffset")
        Me.pnOffset.Name = "pnOffset"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtFeedrate)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtFeedrate
        '
        Me.txtFeedrate.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtFeedrate, "txtFeedrate")
        Me.txtFeedrate.Name = "txtFeedrate"
        Me.txtFeedrate.ReadOnly = True
        '
        'SplitContainer1
        '
        resources.ApplyResources(Me.SplitContainer1, "SplitContainer1")
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnParameters)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer2
        '
        resources.ApplyResources(Me.SplitContainer2, "SplitContainer2")
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnOffset)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel1)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gbAICData)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.DataGridViewCutData)
        Me.Panel1.Controls.Add(Me.DataGridViewFeedrate)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'gbAICData
        '
        resources.ApplyResources(Me.gbAICData, "gbAICData")
        Me.gbAICData.Controls.Add(Me.DataGridViewAic)
        Me.gbAICData.Name = "gbAICData"
        Me.gbAICData.TabStop = False
        '
        'DataGridViewAic
        '
        Me.DataGridViewAic.AllowUserToAddRows = False
        Me.DataGridViewAic.AllowUserToDeleteRows = False
        Me.DataGridViewAic.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewAic, "DataGridViewAic")
        Me.DataGridViewAic.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAic.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewAic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewAic.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewAic.Name = "DataGridViewAic"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAic.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewAic.RowHeadersVisible = False
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.DataGridViewCutsSettings)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'DataGridViewCutsSettings
        '
        Me.DataGridViewCutsSettings.AllowUserToAddRows = False
        Me.DataGridViewCutsSettings.AllowUserToDeleteRows = False
        Me.DataGridViewCutsSettings.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewCutsSettings, "DataGridViewCutsSettings")
        Me.DataGridViewCutsSettings.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCutsSettings.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewCutsSettings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCutsSettings.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewCutsSettings.Name = "DataGridViewCutsSettings"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCutsSettings.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewCutsSettings.RowHeadersVisible = False
        '
        'DataGridViewCutData
        '
        Me.DataGridViewCutData.AllowUserToAddRows = False
        Me.DataGridViewCutData.AllowUserToDeleteRows = False
        Me.DataGridViewCutData.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewCutData, "DataGridViewCutData")
        Me.DataGridViewCutData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewCutData.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCutData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewCutData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCutData.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewCutData.Name = "DataGridViewCutData"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCutData.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        '
        'DataGridViewFeedrate
        '
        Me.DataGridViewFeedrate.AllowUserToAddRows = False
        Me.DataGridViewFeedrate.AllowUserToDeleteRows = False
        Me.DataGridViewFeedrate.AllowUserToResizeColumns = False
        Me.DataGridViewFeedrate.AllowUserToResizeRows = False
        Me.DataGridViewFeedrate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewFeedrate.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewFeedrate.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.DataGridViewFeedrate, "DataGridViewFeedrate")
        Me.DataGridViewFeedrate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewFeedrate.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewFeedrate.Name = "DataGridViewFeedrate"
        Me.DataGridViewFeedrate.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewFeedrate.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        '
        'BackgroundWorkerLoadEntities
        '
        Me.BackgroundWorkerLoadEntities.WorkerReportsProgress = True
        Me.BackgroundWorkerLoadEntities.WorkerSupportsCancellation = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.cbCutsCount)
        Me.GroupBox5.Controls.Add(Me.PictureBox2)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.DataGridViewPrecision)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cbCutsCount
        '
        Me.cbCutsCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cbCutsCount, "cbCutsCount")
        Me.cbCutsCount.Name = "cbCutsCount"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'DataGridViewPrecision
        '
        Me.DataGridViewPrecision.AllowUserToAddRows = False
        Me.DataGridViewPrecision.AllowUserToDeleteRows = False
        Me.DataGridViewPrecision.AllowUserToResizeColumns = False
        Me.DataGridViewPrecision.AllowUserToResizeRows = False
        Me.DataGridViewPrecision.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewPrecision.BackgroundColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridViewPrecision.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPrecision.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewPrecision.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPrecision.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.p1, Me.p2, Me.p3, Me.p4, Me.p5, Me.p6, Me.p7, Me.p8, Me.p9, Me.p10})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewPrecision.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewPrecision.GridColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.DataGridViewPrecision, "DataGridViewPrecision")
        Me.DataGridViewPrecision.Name = "DataGridViewPrecision"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewPrecision.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewPrecision.RowHeadersVisible = False
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.ButtonFace
        Me.DataGridViewPrecision.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewPrecision.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'p1
        '
        resources.ApplyResources(Me.p1, "p1")
        Me.p1.Name = "p1"
        Me.p1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.p1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p2
        '
        resources.ApplyResources(Me.p2, "p2")
        Me.p2.Name = "p2"
        Me.p2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p3
        '
        resources.ApplyResources(Me.p3, "p3")
        Me.p3.Name = "p3"
        Me.p3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p4
        '
        resources.ApplyResources(Me.p4, "p4")
        Me.p4.Name = "p4"
        Me.p4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.p4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p5
        '
        resources.ApplyResources(Me.p5, "p5")
        Me.p5.Name = "p5"
        Me.p5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.p5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p6
        '
        resources.ApplyResources(Me.p6, "p6")
        Me.p6.Name = "p6"
        Me.p6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.p6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p7
        '
        resources.ApplyResources(Me.p7, "p7")
        Me.p7.Name = "p7"
        Me.p7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p8
        '
        resources.ApplyResources(Me.p8, "p8")
        Me.p8.Name = "p8"
        Me.p8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.p8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p9
        '
        resources.ApplyResources(Me.p9, "p9")
        Me.p9.Name = "p9"
        Me.p9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'p10
        '
        resources.ApplyResources(Me.p10, "p10")
        Me.p10.Name = "p10"
        Me.p10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'PanelAicSfcc
        '
        Me.PanelAicSfcc.Controls.Add(Me.gbPunchAndDieClearance)
        Me.PanelAicSfcc.Controls.Add(Me.cbShowData)
        Me.PanelAicSfcc.Controls.Add(Me.GroupBox6)
        Me.PanelAicSfcc.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.PanelAicSfcc, "PanelAicSfcc")
        Me.PanelAicSfcc.Name = "PanelAicSfcc"
        '
        'PanelPrecision
        '
        Me.PanelPrecision.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.PanelPrecision, "PanelPrecision")
        Me.PanelPrecision.Name = "PanelPrecision"
        '
        'PanelButtons
        '
        Me.PanelButtons.Controls.Add(Me.buttonHelp)
        Me.PanelButtons.Controls.Add(Me.buttonCancel)
        Me.PanelButtons.Controls.Add(Me.btnSave)
        Me.PanelButtons.Controls.Add(Me.buttonOk)
        resources.ApplyResources(Me.PanelButtons, "PanelButtons")
        Me.PanelButtons.Name = "PanelButtons"
        '
        'PanelDisclaimer
        '
        Me.PanelDisclaimer.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.PanelDisclaimer, "PanelDisclaimer")
        Me.PanelDisclaimer.Name = "PanelDisclaimer"
        '
        'SettingsReader
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelAicSfcc)
        Me.Controls.Add(Me.PanelDisclaimer)
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.PanelPrecision)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsReader"
        Me.pnParameters.ResumeLayout(False)
        Me.gbMaterialAndWorkpieceData.ResumeLayout(False)
        Me.gbSeriesTechnology.ResumeLayout(False)
        Me.gbDatabases.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.gbPunchAndDieClearance.ResumeLayout(False)
        Me.gbPunchAndDieClearance.PerformLayout()
        Me.groupBox3.ResumeLayout(False)
        CType(Me.DataGridViewOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnOffset.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.gbAICData.ResumeLayout(False)
        CType(Me.DataGridViewAic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewCutsSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewCutData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewFeedrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewPrecision, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAicSfcc.ResumeLayout(False)
        Me.PanelAicSfcc.PerformLayout()
        Me.PanelPrecision.ResumeLayout(False)
        Me.PanelButtons.ResumeLayout(False)
        Me.PanelDisclaimer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
