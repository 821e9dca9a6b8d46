Imports ESPRIT.View
Imports ESPRIT.ModelObserver
Imports ESPRIT.Gui
Imports System.ComponentModel
Imports ESPRIT.UI

Partial Public Class NewVisionGui
    Inherits System.Windows.Forms.UserControl

#Region "Windows Form Designer generated code"

    '''<summary> 
    '''Required method for Designer support - do not modify 
    '''the contents of this method with the code editor. 
    '''</summary> 
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewVisionGui))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbQuality = New System.Windows.Forms.GroupBox()
        Me.settingsDatagrid = New System.Windows.Forms.DataGridView()
        Me.clDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clPieceHeight = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clTolerance = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clTechnologyPriority = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clTaperAngle = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clVariocut = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clSandBlast = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clNozzleType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clFormTolerance = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clQualityTargetName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BackgroundWorkerTalvevio = New System.ComponentModel.BackgroundWorker()
        Me.ImageListDalvoVia = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelOffsetWirePath = New System.Windows.Forms.Panel()
        Me.gbUseFinishQuality = New System.Windows.Forms.GroupBox()
        Me.cbUseFinishQuality = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.cbOptionsLT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbOptionsCyl = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbOptionsUT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbSandBlastLT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbSandBlastCyl = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbSandBlastUT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbOffsetCornerBlend = New BRIVORIO.TALRINIX.ImageComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cbEliminatesUndercut = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbOffsetWirePath = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.lowerTaperCutSettingGrid = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cylindricalCutSettingGrid = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.upperTaperCutSettingGrid = New System.Windows.Forms.DataGridView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.cbStrategyLT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.cbStrategyCyl = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.cbStrategyUT = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.lblLowerTaper = New System.Windows.Forms.Label()
        Me.lblCylindrical = New System.Windows.Forms.Label()
        Me.lblUpperTaper = New System.Windows.Forms.Label()
        Me.offsetsGridLT = New System.Windows.Forms.DataGridView()
        Me.offsetsGridCyl = New System.Windows.Forms.DataGridView()
        Me.offsetsGridUT = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorkerLoadCuts = New System.ComponentModel.BackgroundWorker()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn6 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn7 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewComboBoxColumn8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ImageListOffsetCornerBlend = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelQuality = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewAdvancedTextboxColumn1 = New BRIVORIO.TALRINIX.DataGridViewAdvancedTextboxColumn()
        Me.DataGridViewAdvancedButtonColumn2 = New BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn()
        Me.DataGridViewAdvancedButtonColumn1 = New BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.cbVariocut = New BRIVORIO.TALRINIX.ImageComboBox()
        Me.gbVariocut = New System.Windows.Forms.GroupBox()
        Me.gbQuality.SuspendLayout()
        CType(Me.settingsDatagrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOffsetWirePath.SuspendLayout()
        Me.gbUseFinishQuality.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.lowerTaperCutSettingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cylindricalCutSettingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.upperTaperCutSettingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.offsetsGridLT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.offsetsGridCyl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.offsetsGridUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelQuality.SuspendLayout()
        Me.gbVariocut.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbQuality
        '
        resources.ApplyResources(Me.gbQuality, "gbQuality")
        Me.gbQuality.BackColor = System.Drawing.Color.Transparent
        Me.gbQuality.Controls.Add(Me.settingsDatagrid)
        Me.gbQuality.Name = "gbQuality"
        Me.gbQuality.TabStop = False
        '
        'settingsDatagrid
        '
        Me.settingsDatagrid.AllowUserToAddRows = False
        Me.settingsDatagrid.AllowUserToDeleteRows = False
        Me.settingsDatagrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.settingsDatagrid, "settingsDatagrid")
        Me.settingsDatagrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.settingsDatagrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.settingsDatagrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.settingsDatagrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.settingsDatagrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.settingsDatagrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.settingsDatagrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clDescription, Me.clPieceHeight, Me.clTolerance, Me.clTechnologyPriority, Me.clTaperAngle, Me.clVariocut, Me.clSandBlast, Me.clNozzleType, Me.clFormTolerance, Me.clQualityTargetName})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.settingsDatagrid.DefaultCellStyle = DataGridViewCellStyle10
        Me.settingsDatagrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.settingsDatagrid.Name = "settingsDatagrid"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.settingsDatagrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.settingsDatagrid.RowHeadersVisible = False
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.Padding = New System.Windows.Forms.Padding(1)
        Me.settingsDatagrid.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.settingsDatagrid.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.settingsDatagrid.RowTemplate.DividerHeight = 1
        Me.settingsDatagrid.RowTemplate.Height = 20
        '
        'clDescription
        '
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.clDescription.DefaultCellStyle = DataGridViewCellStyle30
        Me.clDescription.FillWeight = 80.0!
        resources.ApplyResources(Me.clDescription, "clDescription")
        Me.clDescription.Name = "clDescription"
        Me.clDescription.ReadOnly = True
        Me.clDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clPieceHeight
        '
        Me.clPieceHeight.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.clPieceHeight.FillWeight = 80.0!
        resources.ApplyResources(Me.clPieceHeight, "clPieceHeight")
        Me.clPieceHeight.Name = "clPieceHeight"
        Me.clPieceHeight.ReadOnly = True
        Me.clPieceHeight.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clTolerance
        '
        DataGridViewCellStyle37.Padding = New System.Windows.Forms.Padding(4)
        Me.clTolerance.DefaultCellStyle = DataGridViewCellStyle37
        Me.clTolerance.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.clTolerance.FillWeight = 70.0!
        resources.ApplyResources(Me.clTolerance, "clTolerance")
        Me.clTolerance.Name = "clTolerance"
        Me.clTolerance.ReadOnly = True
        Me.clTolerance.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clTechnologyPriority
        '
        Me.clTechnologyPriority.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        resources.ApplyResources(Me.clTechnologyPriority, "clTechnologyPriority")
        Me.clTechnologyPriority.Name = "clTechnologyPriority"
        Me.clTechnologyPriority.ReadOnly = True
        Me.clTechnologyPriority.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clTaperAngle
        '
        Me.clTaperAngle.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        resources.ApplyResources(Me.clTaperAngle, "clTaperAngle")
        Me.clTaperAngle.Name = "clTaperAngle"
        Me.clTaperAngle.ReadOnly = True
        Me.clTaperAngle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clVariocut
        '
        Me.clVariocut.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        resources.ApplyResources(Me.clVariocut, "clVariocut")
        Me.clVariocut.Name = "clVariocut"
        Me.clVariocut.ReadOnly = True
        Me.clVariocut.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clSandBlast
        '
        Me.clSandBlast.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        resources.ApplyResources(Me.clSandBlast, "clSandBlast")
        Me.clSandBlast.Name = "clSandBlast"
        Me.clSandBlast.ReadOnly = True
        Me.clSandBlast.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clNozzleType
        '
        Me.clNozzleType.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        resources.ApplyResources(Me.clNozzleType, "clNozzleType")
        Me.clNozzleType.Name = "clNozzleType"
        Me.clNozzleType.ReadOnly = True
        Me.clNozzleType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clFormTolerance
        '
        Me.clFormTolerance.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.clFormTolerance.FillWeight = 90.0!
        resources.ApplyResources(Me.clFormTolerance, "clFormTolerance")
        Me.clFormTolerance.Name = "clFormTolerance"
        Me.clFormTolerance.ReadOnly = True
        Me.clFormTolerance.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clQualityTargetName
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle44.Padding = New System.Windows.Forms.Padding(4)
        Me.clQualityTargetName.DefaultCellStyle = DataGridViewCellStyle44
        Me.clQualityTargetName.FillWeight = 120.0!
        resources.ApplyResources(Me.clQualityTargetName, "clQualityTargetName")
        Me.clQualityTargetName.Name = "clQualityTargetName"
        Me.clQualityTargetName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clQualityTargetName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ImageListDalvoVia
        '
        Me.ImageListDalvoVia.ImageStream = CType(resources.GetObject("ImageListDalvoVia.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDalvoVia.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDalvoVia.Images.SetKeyName(0, "HammerWrench1.ico")
        Me.ImageListDalvoVia.Images.SetKeyName(1, "Save.bmp")
        '
        'PanelOffsetWirePath
        '
        resources.ApplyResources(Me.PanelOffsetWirePath, "PanelOffsetWirePath")
        Me.PanelOffsetWirePath.Controls.Add(Me.gbVariocut)
        Me.PanelOffsetWirePath.Controls.Add(Me.gbUseFinishQuality)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbOptionsLT)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label23)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbOptionsCyl)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label24)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbOptionsUT)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label25)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbSandBlastLT)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label12)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbSandBlastCyl)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label11)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbSandBlastUT)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label10)
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox6)
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox5)
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox3)
        Me.PanelOffsetWirePath.Controls.Add(Me.lowerTaperCutSettingGrid)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label7)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label8)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label9)
        Me.PanelOffsetWirePath.Controls.Add(Me.cylindricalCutSettingGrid)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label4)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label5)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label6)
        Me.PanelOffsetWirePath.Controls.Add(Me.upperTaperCutSettingGrid)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label3)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label2)
        Me.PanelOffsetWirePath.Controls.Add(Me.Label1)
        Me.PanelOffsetWirePath.Controls.Add(Me.label13)
        Me.PanelOffsetWirePath.Controls.Add(Me.label14)
        Me.PanelOffsetWirePath.Controls.Add(Me.label15)
        Me.PanelOffsetWirePath.Controls.Add(Me.label16)
        Me.PanelOffsetWirePath.Controls.Add(Me.label18)
        Me.PanelOffsetWirePath.Controls.Add(Me.label17)
        Me.PanelOffsetWirePath.Controls.Add(Me.label19)
        Me.PanelOffsetWirePath.Controls.Add(Me.label20)
        Me.PanelOffsetWirePath.Controls.Add(Me.label21)
        Me.PanelOffsetWirePath.Controls.Add(Me.label22)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbStrategyLT)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbStrategyCyl)
        Me.PanelOffsetWirePath.Controls.Add(Me.cbStrategyUT)
        Me.PanelOffsetWirePath.Controls.Add(Me.lblLowerTaper)
        Me.PanelOffsetWirePath.Controls.Add(Me.lblCylindrical)
        Me.PanelOffsetWirePath.Controls.Add(Me.lblUpperTaper)
        Me.PanelOffsetWirePath.Controls.Add(Me.offsetsGridLT)
        Me.PanelOffsetWirePath.Controls.Add(Me.offsetsGridCyl)
        Me.PanelOffsetWirePath.Controls.Add(Me.offsetsGridUT)
        Me.PanelOffsetWirePath.Name = "PanelOffsetWirePath"
        '
        'gbUseFinishQuality
        '
        resources.ApplyResources(Me.gbUseFinishQuality, "gbUseFinishQuality")
        Me.gbUseFinishQuality.Controls.Add(Me.cbUseFinishQuality)
        Me.gbUseFinishQuality.Name = "gbUseFinishQuality"
        Me.gbUseFinishQuality.TabStop = False
        '
        'cbUseFinishQuality
        '
        resources.ApplyResources(Me.cbUseFinishQuality, "cbUseFinishQuality")
        Me.cbUseFinishQuality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUseFinishQuality.FormattingEnabled = True
        Me.cbUseFinishQuality.Name = "cbUseFinishQuality"
        '
        'cbOptionsLT
        '
        Me.cbOptionsLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptionsLT.FormattingEnabled = True
        resources.ApplyResources(Me.cbOptionsLT, "cbOptionsLT")
        Me.cbOptionsLT.Name = "cbOptionsLT"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'cbOptionsCyl
        '
        Me.cbOptionsCyl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptionsCyl.FormattingEnabled = True
        resources.ApplyResources(Me.cbOptionsCyl, "cbOptionsCyl")
        Me.cbOptionsCyl.Name = "cbOptionsCyl"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'cbOptionsUT
        '
        Me.cbOptionsUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOptionsUT.FormattingEnabled = True
        resources.ApplyResources(Me.cbOptionsUT, "cbOptionsUT")
        Me.cbOptionsUT.Name = "cbOptionsUT"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'cbSandBlastLT
        '
        Me.cbSandBlastLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSandBlastLT.FormattingEnabled = True
        resources.ApplyResources(Me.cbSandBlastLT, "cbSandBlastLT")
        Me.cbSandBlastLT.Name = "cbSandBlastLT"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'cbSandBlastCyl
        '
        Me.cbSandBlastCyl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSandBlastCyl.FormattingEnabled = True
        resources.ApplyResources(Me.cbSandBlastCyl, "cbSandBlastCyl")
        Me.cbSandBlastCyl.Name = "cbSandBlastCyl"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'cbSandBlastUT
        '
        Me.cbSandBlastUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSandBlastUT.FormattingEnabled = True
        resources.ApplyResources(Me.cbSandBlastUT, "cbSandBlastUT")
        Me.cbSandBlastUT.Name = "cbSandBlastUT"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.cbOffsetCornerBlend)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'cbOffsetCornerBlend
        '
        Me.cbOffsetCornerBlend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOffsetCornerBlend.FormattingEnabled = True
        resources.ApplyResources(Me.cbOffsetCornerBlend, "cbOffsetCornerBlend")
        Me.cbOffsetCornerBlend.Name = "cbOffsetCornerBlend"
        Me.cbOffsetCornerBlend.ShowIcons = False
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.cbEliminatesUndercut)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'cbEliminatesUndercut
        '
        resources.ApplyResources(Me.cbEliminatesUndercut, "cbEliminatesUndercut")
        Me.cbEliminatesUndercut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEliminatesUndercut.FormattingEnabled = True
        Me.cbEliminatesUndercut.Name = "cbEliminatesUndercut"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.cbOffsetWirePath)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'cbOffsetWirePath
        '
        resources.ApplyResources(Me.cbOffsetWirePath, "cbOffsetWirePath")
        Me.cbOffsetWirePath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOffsetWirePath.FormattingEnabled = True
        Me.cbOffsetWirePath.Name = "cbOffsetWirePath"
        '
        'lowerTaperCutSettingGrid
        '
        Me.lowerTaperCutSettingGrid.AllowUserToAddRows = False
        Me.lowerTaperCutSettingGrid.AllowUserToDeleteRows = False
        Me.lowerTaperCutSettingGrid.AllowUserToResizeRows = False
        Me.lowerTaperCutSettingGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.lowerTaperCutSettingGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.lowerTaperCutSettingGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle45.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle45.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle45.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle45.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle45.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lowerTaperCutSettingGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle45
        Me.lowerTaperCutSettingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.lowerTaperCutSettingGrid.ColumnHeadersVisible = False
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lowerTaperCutSettingGrid.DefaultCellStyle = DataGridViewCellStyle46
        resources.ApplyResources(Me.lowerTaperCutSettingGrid, "lowerTaperCutSettingGrid")
        Me.lowerTaperCutSettingGrid.Name = "lowerTaperCutSettingGrid"
        Me.lowerTaperCutSettingGrid.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lowerTaperCutSettingGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.lowerTaperCutSettingGrid.RowHeadersVisible = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cylindricalCutSettingGrid
        '
        Me.cylindricalCutSettingGrid.AllowUserToAddRows = False
        Me.cylindricalCutSettingGrid.AllowUserToDeleteRows = False
        Me.cylindricalCutSettingGrid.AllowUserToResizeRows = False
        Me.cylindricalCutSettingGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.cylindricalCutSettingGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.cylindricalCutSettingGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cylindricalCutSettingGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.cylindricalCutSettingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.cylindricalCutSettingGrid.ColumnHeadersVisible = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.cylindricalCutSettingGrid.DefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.cylindricalCutSettingGrid, "cylindricalCutSettingGrid")
        Me.cylindricalCutSettingGrid.Name = "cylindricalCutSettingGrid"
        Me.cylindricalCutSettingGrid.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cylindricalCutSettingGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.cylindricalCutSettingGrid.RowHeadersVisible = False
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
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'upperTaperCutSettingGrid
        '
        Me.upperTaperCutSettingGrid.AllowUserToAddRows = False
        Me.upperTaperCutSettingGrid.AllowUserToDeleteRows = False
        Me.upperTaperCutSettingGrid.AllowUserToResizeRows = False
        Me.upperTaperCutSettingGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.upperTaperCutSettingGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.upperTaperCutSettingGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.upperTaperCutSettingGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.upperTaperCutSettingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.upperTaperCutSettingGrid.ColumnHeadersVisible = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.upperTaperCutSettingGrid.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.upperTaperCutSettingGrid, "upperTaperCutSettingGrid")
        Me.upperTaperCutSettingGrid.Name = "upperTaperCutSettingGrid"
        Me.upperTaperCutSettingGrid.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.upperTaperCutSettingGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.upperTaperCutSettingGrid.RowHeadersVisible = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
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
        'cbStrategyLT
        '
        Me.cbStrategyLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStrategyLT.FormattingEnabled = True
        resources.ApplyResources(Me.cbStrategyLT, "cbStrategyLT")
        Me.cbStrategyLT.Name = "cbStrategyLT"
        '
        'cbStrategyCyl
        '
        Me.cbStrategyCyl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStrategyCyl.FormattingEnabled = True
        resources.ApplyResources(Me.cbStrategyCyl, "cbStrategyCyl")
        Me.cbStrategyCyl.Name = "cbStrategyCyl"
        '
        'cbStrategyUT
        '
        Me.cbStrategyUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStrategyUT.FormattingEnabled = True
        resources.ApplyResources(Me.cbStrategyUT, "cbStrategyUT")
        Me.cbStrategyUT.Name = "cbStrategyUT"
        '
        'lblLowerTaper
        '
        resources.ApplyResources(Me.lblLowerTaper, "lblLowerTaper")
        Me.lblLowerTaper.Name = "lblLowerTaper"
        '
        'lblCylindrical
        '
        resources.ApplyResources(Me.lblCylindrical, "lblCylindrical")
        Me.lblCylindrical.Name = "lblCylindrical"
        '
        'lblUpperTaper
        '
        resources.ApplyResources(Me.lblUpperTaper, "lblUpperTaper")
        Me.lblUpperTaper.Name = "lblUpperTaper"
        '
        'offsetsGridLT
        '
        Me.offsetsGridLT.AllowUserToAddRows = False
        Me.offsetsGridLT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.offsetsGridLT.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.offsetsGridLT.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridLT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.offsetsGridLT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.offsetsGridLT.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.offsetsGridLT, "offsetsGridLT")
        Me.offsetsGridLT.Name = "offsetsGridLT"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridLT.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.offsetsGridLT.RowHeadersVisible = False
        '
        'offsetsGridCyl
        '
        Me.offsetsGridCyl.AllowUserToAddRows = False
        Me.offsetsGridCyl.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.offsetsGridCyl.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.offsetsGridCyl.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridCyl.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.offsetsGridCyl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.offsetsGridCyl.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(Me.offsetsGridCyl, "offsetsGridCyl")
        Me.offsetsGridCyl.Name = "offsetsGridCyl"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridCyl.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.offsetsGridCyl.RowHeadersVisible = False
        '
        'offsetsGridUT
        '
        Me.offsetsGridUT.AllowUserToAddRows = False
        Me.offsetsGridUT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.offsetsGridUT.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.offsetsGridUT.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridUT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.offsetsGridUT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.offsetsGridUT.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.offsetsGridUT, "offsetsGridUT")
        Me.offsetsGridUT.Name = "offsetsGridUT"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsGridUT.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.offsetsGridUT.RowHeadersVisible = False
        '
        'BackgroundWorkerLoadCuts
        '
        Me.BackgroundWorkerLoadCuts.WorkerReportsProgress = True
        Me.BackgroundWorkerLoadCuts.WorkerSupportsCancellation = True
        '
        'DataGridViewComboBoxColumn1
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn1.FillWeight = 80.0!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn1, "DataGridViewComboBoxColumn1")
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.ReadOnly = True
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn2
        '
        DataGridViewCellStyle22.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn2.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewComboBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn2.FillWeight = 70.0!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn2, "DataGridViewComboBoxColumn2")
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.ReadOnly = True
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn3
        '
        Me.DataGridViewComboBoxColumn3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(Me.DataGridViewComboBoxColumn3, "DataGridViewComboBoxColumn3")
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        Me.DataGridViewComboBoxColumn3.ReadOnly = True
        Me.DataGridViewComboBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn4
        '
        Me.DataGridViewComboBoxColumn4.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(Me.DataGridViewComboBoxColumn4, "DataGridViewComboBoxColumn4")
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.ReadOnly = True
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn5
        '
        Me.DataGridViewComboBoxColumn5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(Me.DataGridViewComboBoxColumn5, "DataGridViewComboBoxColumn5")
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn5.ReadOnly = True
        Me.DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn6
        '
        Me.DataGridViewComboBoxColumn6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(Me.DataGridViewComboBoxColumn6, "DataGridViewComboBoxColumn6")
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.DataGridViewComboBoxColumn6.ReadOnly = True
        Me.DataGridViewComboBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn7
        '
        Me.DataGridViewComboBoxColumn7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn7.FillWeight = 90.0!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn7, "DataGridViewComboBoxColumn7")
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        Me.DataGridViewComboBoxColumn7.ReadOnly = True
        Me.DataGridViewComboBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn8
        '
        Me.DataGridViewComboBoxColumn8.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn8.FillWeight = 90.0!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn8, "DataGridViewComboBoxColumn8")
        Me.DataGridViewComboBoxColumn8.Name = "DataGridViewComboBoxColumn8"
        Me.DataGridViewComboBoxColumn8.ReadOnly = True
        Me.DataGridViewComboBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ImageListOffsetCornerBlend
        '
        Me.ImageListOffsetCornerBlend.ImageStream = CType(resources.GetObject("ImageListOffsetCornerBlend.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOffsetCornerBlend.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(0, "Arc.bmp")
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(1, "Chamfer.bmp")
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(2, "None.bmp")
        '
        'PanelQuality
        '
        resources.ApplyResources(Me.PanelQuality, "PanelQuality")
        Me.PanelQuality.Controls.Add(Me.gbQuality)
        Me.PanelQuality.Name = "PanelQuality"
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn1.FillWeight = 80.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle24.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn2.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn3.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.FillWeight = 90.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn10.FillWeight = 120.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewAdvancedTextboxColumn1
        '
        Me.DataGridViewAdvancedTextboxColumn1.FillWeight = 80.0!
        resources.ApplyResources(Me.DataGridViewAdvancedTextboxColumn1, "DataGridViewAdvancedTextboxColumn1")
        Me.DataGridViewAdvancedTextboxColumn1.Name = "DataGridViewAdvancedTextboxColumn1"
        Me.DataGridViewAdvancedTextboxColumn1.ReadOnly = True
        Me.DataGridViewAdvancedTextboxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewAdvancedButtonColumn2
        '
        Me.DataGridViewAdvancedButtonColumn2.FillWeight = 25.0!
        resources.ApplyResources(Me.DataGridViewAdvancedButtonColumn2, "DataGridViewAdvancedButtonColumn2")
        Me.DataGridViewAdvancedButtonColumn2.Name = "DataGridViewAdvancedButtonColumn2"
        Me.DataGridViewAdvancedButtonColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewAdvancedButtonColumn1
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridViewAdvancedButtonColumn1.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewAdvancedButtonColumn1.FillWeight = 25.0!
        resources.ApplyResources(Me.DataGridViewAdvancedButtonColumn1, "DataGridViewAdvancedButtonColumn1")
        Me.DataGridViewAdvancedButtonColumn1.Name = "DataGridViewAdvancedButtonColumn1"
        Me.DataGridViewAdvancedButtonColumn1.ReadOnly = True
        Me.DataGridViewAdvancedButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewButtonColumn1
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewButtonColumn1.FillWeight = 60.0!
        resources.ApplyResources(Me.DataGridViewButtonColumn1, "DataGridViewButtonColumn1")
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.ReadOnly = True
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn1.Text = "Save"
        Me.DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        '
        'DataGridViewButtonColumn2
        '
        Me.DataGridViewButtonColumn2.FillWeight = 50.0!
        resources.ApplyResources(Me.DataGridViewButtonColumn2, "DataGridViewButtonColumn2")
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        '
        'cbVariocut
        '
        Me.cbVariocut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVariocut.FormattingEnabled = True
        resources.ApplyResources(Me.cbVariocut, "cbVariocut")
        Me.cbVariocut.Name = "cbVariocut"
        Me.cbVariocut.ShowIcons = False
        '
        'gbVariocut
        '
        resources.ApplyResources(Me.gbVariocut, "gbVariocut")
        Me.gbVariocut.Controls.Add(Me.cbVariocut)
        Me.gbVariocut.Name = "gbVariocut"
        Me.gbVariocut.TabStop = False
        '
        'NewVisionGui
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelOffsetWirePath)
        Me.Controls.Add(Me.PanelQuality)
        Me.Name = "NewVisionGui"
        Me.gbQuality.ResumeLayout(False)
        CType(Me.settingsDatagrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOffsetWirePath.ResumeLayout(False)
        Me.PanelOffsetWirePath.PerformLayout()
        Me.gbUseFinishQuality.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.lowerTaperCutSettingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cylindricalCutSettingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.upperTaperCutSettingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.offsetsGridLT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.offsetsGridCyl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.offsetsGridUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelQuality.ResumeLayout(False)
        Me.gbVariocut.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
