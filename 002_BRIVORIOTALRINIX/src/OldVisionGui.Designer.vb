<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OldVisionGui
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OldVisionGui))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PanelQuality = New System.Windows.Forms.Panel
        Me.gbUseFinishQuality = New System.Windows.Forms.GroupBox
        Me.cbUseFinishQuality = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cbAutomaticQTA = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cbOffsetWirePath = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cbVariocut = New BRIVORIO.TALRINIX.ImageComboBox
        Me.gbQuality = New System.Windows.Forms.GroupBox
        Me.settingsDataGrid = New System.Windows.Forms.DataGridView
        Me.clDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clRa = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clTkm = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clTe = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clHighSpeed = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clHighQuality = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clQualityTargetName = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.PanelOffsetWirePath = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.offsetsDataGrid = New System.Windows.Forms.DataGridView
        Me.clDescriptionOWP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clNumberOfCuts = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clRough = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clSkim9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cbOffsetCornerBlend = New BRIVORIO.TALRINIX.ImageComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cbEliminatesUndercut = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.ImageListDalvoVia = New System.Windows.Forms.ImageList(Me.components)
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn4 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn5 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn6 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewComboBoxColumn7 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.ImageListVariocut = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListOffsetCornerBlend = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelDisclaimer = New System.Windows.Forms.Panel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewAdvancedButtonColumn1 = New BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn
        Me.DataGridViewAdvancedButtonColumn2 = New BRIVORIO.TALRINIX.DataGridViewAdvancedButtonColumn
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.PanelQuality.SuspendLayout()
        Me.gbUseFinishQuality.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbQuality.SuspendLayout()
        CType(Me.settingsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOffsetWirePath.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.offsetsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.PanelDisclaimer.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelQuality
        '
        resources.ApplyResources(Me.PanelQuality, "PanelQuality")
        Me.PanelQuality.Controls.Add(Me.gbUseFinishQuality)
        Me.PanelQuality.Controls.Add(Me.GroupBox4)
        Me.PanelQuality.Controls.Add(Me.GroupBox3)
        Me.PanelQuality.Controls.Add(Me.GroupBox2)
        Me.PanelQuality.Controls.Add(Me.gbQuality)
        Me.PanelQuality.Name = "PanelQuality"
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
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.cbAutomaticQTA)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'cbAutomaticQTA
        '
        resources.ApplyResources(Me.cbAutomaticQTA, "cbAutomaticQTA")
        Me.cbAutomaticQTA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAutomaticQTA.FormattingEnabled = True
        Me.cbAutomaticQTA.Name = "cbAutomaticQTA"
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
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.cbVariocut)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cbVariocut
        '
        Me.cbVariocut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVariocut.FormattingEnabled = True
        resources.ApplyResources(Me.cbVariocut, "cbVariocut")
        Me.cbVariocut.Name = "cbVariocut"
        Me.cbVariocut.ShowIcons = False
        '
        'gbQuality
        '
        resources.ApplyResources(Me.gbQuality, "gbQuality")
        Me.gbQuality.BackColor = System.Drawing.Color.Transparent
        Me.gbQuality.Controls.Add(Me.settingsDataGrid)
        Me.gbQuality.Name = "gbQuality"
        Me.gbQuality.TabStop = False
        '
        'settingsDataGrid
        '
        Me.settingsDataGrid.AllowUserToAddRows = False
        Me.settingsDataGrid.AllowUserToDeleteRows = False
        Me.settingsDataGrid.AllowUserToResizeColumns = False
        Me.settingsDataGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.settingsDataGrid, "settingsDataGrid")
        Me.settingsDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.settingsDataGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.settingsDataGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.settingsDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.settingsDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.settingsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.settingsDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clDescription, Me.clRa, Me.clTkm, Me.clTe, Me.clHighSpeed, Me.clHighQuality, Me.clQualityTargetName})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.settingsDataGrid.DefaultCellStyle = DataGridViewCellStyle15
        Me.settingsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.settingsDataGrid.Name = "settingsDataGrid"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.settingsDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.settingsDataGrid.RowHeadersVisible = False
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.Padding = New System.Windows.Forms.Padding(1)
        Me.settingsDataGrid.RowsDefaultCellStyle = DataGridViewCellStyle32
        Me.settingsDataGrid.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(2)
        Me.settingsDataGrid.RowTemplate.DividerHeight = 1
        Me.settingsDataGrid.RowTemplate.Height = 20
        '
        'clDescription
        '
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.clDescription.DefaultCellStyle = DataGridViewCellStyle34
        Me.clDescription.FillWeight = 60.0!
        resources.ApplyResources(Me.clDescription, "clDescription")
        Me.clDescription.Name = "clDescription"
        Me.clDescription.ReadOnly = True
        Me.clDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clRa
        '
        DataGridViewCellStyle35.Padding = New System.Windows.Forms.Padding(4)
        Me.clRa.DefaultCellStyle = DataGridViewCellStyle35
        Me.clRa.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.clRa.FillWeight = 49.33527!
        resources.ApplyResources(Me.clRa, "clRa")
        Me.clRa.Name = "clRa"
        '
        'clTkm
        '
        DataGridViewCellStyle36.Padding = New System.Windows.Forms.Padding(4)
        Me.clTkm.DefaultCellStyle = DataGridViewCellStyle36
        Me.clTkm.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clTkm.FillWeight = 49.33527!
        resources.ApplyResources(Me.clTkm, "clTkm")
        Me.clTkm.Name = "clTkm"
        '
        'clTe
        '
        DataGridViewCellStyle37.Padding = New System.Windows.Forms.Padding(4)
        Me.clTe.DefaultCellStyle = DataGridViewCellStyle37
        Me.clTe.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clTe.FillWeight = 49.33527!
        resources.ApplyResources(Me.clTe, "clTe")
        Me.clTe.Name = "clTe"
        '
        'clHighSpeed
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(4)
        Me.clHighSpeed.DefaultCellStyle = DataGridViewCellStyle1
        Me.clHighSpeed.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clHighSpeed.FillWeight = 59.20232!
        resources.ApplyResources(Me.clHighSpeed, "clHighSpeed")
        Me.clHighSpeed.Name = "clHighSpeed"
        '
        'clHighQuality
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(4)
        Me.clHighQuality.DefaultCellStyle = DataGridViewCellStyle2
        Me.clHighQuality.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clHighQuality.FillWeight = 59.20232!
        resources.ApplyResources(Me.clHighQuality, "clHighQuality")
        Me.clHighQuality.Name = "clHighQuality"
        '
        'clQualityTargetName
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(4)
        Me.clQualityTargetName.DefaultCellStyle = DataGridViewCellStyle4
        Me.clQualityTargetName.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clQualityTargetName.FillWeight = 98.67053!
        resources.ApplyResources(Me.clQualityTargetName, "clQualityTargetName")
        Me.clQualityTargetName.Name = "clQualityTargetName"
        '
        'PanelOffsetWirePath
        '
        resources.ApplyResources(Me.PanelOffsetWirePath, "PanelOffsetWirePath")
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox1)
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox6)
        Me.PanelOffsetWirePath.Controls.Add(Me.GroupBox5)
        Me.PanelOffsetWirePath.Name = "PanelOffsetWirePath"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.offsetsDataGrid)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'offsetsDataGrid
        '
        Me.offsetsDataGrid.AllowUserToAddRows = False
        Me.offsetsDataGrid.AllowUserToDeleteRows = False
        Me.offsetsDataGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.offsetsDataGrid, "offsetsDataGrid")
        Me.offsetsDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.offsetsDataGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.offsetsDataGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.offsetsDataGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.offsetsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.offsetsDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clDescriptionOWP, Me.clNumberOfCuts, Me.clRough, Me.clSkim1, Me.clSkim2, Me.clSkim3, Me.clSkim4, Me.clSkim5, Me.clSkim6, Me.clSkim7, Me.clSkim8, Me.clSkim9})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.offsetsDataGrid.DefaultCellStyle = DataGridViewCellStyle6
        Me.offsetsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.offsetsDataGrid.Name = "offsetsDataGrid"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.offsetsDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.offsetsDataGrid.RowHeadersVisible = False
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(1)
        Me.offsetsDataGrid.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.offsetsDataGrid.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(2)
        Me.offsetsDataGrid.RowTemplate.DividerHeight = 1
        Me.offsetsDataGrid.RowTemplate.Height = 20
        '
        'clDescriptionOWP
        '
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.clDescriptionOWP.DefaultCellStyle = DataGridViewCellStyle9
        Me.clDescriptionOWP.FillWeight = 93.43192!
        resources.ApplyResources(Me.clDescriptionOWP, "clDescriptionOWP")
        Me.clDescriptionOWP.Name = "clDescriptionOWP"
        Me.clDescriptionOWP.ReadOnly = True
        Me.clDescriptionOWP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clNumberOfCuts
        '
        Me.clNumberOfCuts.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clNumberOfCuts.FillWeight = 172.2488!
        resources.ApplyResources(Me.clNumberOfCuts, "clNumberOfCuts")
        Me.clNumberOfCuts.Name = "clNumberOfCuts"
        Me.clNumberOfCuts.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clRough
        '
        Me.clRough.FillWeight = 93.43192!
        resources.ApplyResources(Me.clRough, "clRough")
        Me.clRough.Name = "clRough"
        Me.clRough.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim1
        '
        Me.clSkim1.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim1, "clSkim1")
        Me.clSkim1.Name = "clSkim1"
        Me.clSkim1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim2
        '
        Me.clSkim2.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim2, "clSkim2")
        Me.clSkim2.Name = "clSkim2"
        Me.clSkim2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim3
        '
        Me.clSkim3.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim3, "clSkim3")
        Me.clSkim3.Name = "clSkim3"
        Me.clSkim3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim4
        '
        Me.clSkim4.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim4, "clSkim4")
        Me.clSkim4.Name = "clSkim4"
        Me.clSkim4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim5
        '
        Me.clSkim5.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim5, "clSkim5")
        Me.clSkim5.Name = "clSkim5"
        Me.clSkim5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim6
        '
        Me.clSkim6.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim6, "clSkim6")
        Me.clSkim6.Name = "clSkim6"
        Me.clSkim6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim7
        '
        Me.clSkim7.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim7, "clSkim7")
        Me.clSkim7.Name = "clSkim7"
        Me.clSkim7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim8
        '
        Me.clSkim8.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim8, "clSkim8")
        Me.clSkim8.Name = "clSkim8"
        Me.clSkim8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clSkim9
        '
        Me.clSkim9.FillWeight = 93.43192!
        resources.ApplyResources(Me.clSkim9, "clSkim9")
        Me.clSkim9.Name = "clSkim9"
        Me.clSkim9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        'ImageListDalvoVia
        '
        Me.ImageListDalvoVia.ImageStream = CType(resources.GetObject("ImageListDalvoVia.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDalvoVia.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDalvoVia.Images.SetKeyName(0, "HammerWrench1.ico")
        Me.ImageListDalvoVia.Images.SetKeyName(1, "Save.bmp")
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn1.FillWeight = 160.9538!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn1, "DataGridViewComboBoxColumn1")
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewComboBoxColumn2
        '
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewComboBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn2.FillWeight = 49.33527!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn2, "DataGridViewComboBoxColumn2")
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        '
        'DataGridViewComboBoxColumn3
        '
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewComboBoxColumn3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn3.FillWeight = 49.33527!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn3, "DataGridViewComboBoxColumn3")
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        '
        'DataGridViewComboBoxColumn4
        '
        DataGridViewCellStyle12.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewComboBoxColumn4.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn4.FillWeight = 49.33527!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn4, "DataGridViewComboBoxColumn4")
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        '
        'DataGridViewComboBoxColumn5
        '
        DataGridViewCellStyle13.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewComboBoxColumn5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn5.FillWeight = 59.20232!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn5, "DataGridViewComboBoxColumn5")
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        '
        'DataGridViewComboBoxColumn6
        '
        DataGridViewCellStyle14.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn6.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewComboBoxColumn6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn6.FillWeight = 59.20232!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn6, "DataGridViewComboBoxColumn6")
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        '
        'DataGridViewComboBoxColumn7
        '
        DataGridViewCellStyle16.Padding = New System.Windows.Forms.Padding(4)
        Me.DataGridViewComboBoxColumn7.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewComboBoxColumn7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.DataGridViewComboBoxColumn7.FillWeight = 98.67053!
        resources.ApplyResources(Me.DataGridViewComboBoxColumn7, "DataGridViewComboBoxColumn7")
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        '
        'ImageListVariocut
        '
        Me.ImageListVariocut.ImageStream = CType(resources.GetObject("ImageListVariocut.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListVariocut.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListVariocut.Images.SetKeyName(0, "bmpvariocut1.bmp")
        Me.ImageListVariocut.Images.SetKeyName(1, "bmpvariocut2.bmp")
        Me.ImageListVariocut.Images.SetKeyName(2, "bmpvariocut3.bmp")
        Me.ImageListVariocut.Images.SetKeyName(3, "bmpvariocut4.bmp")
        '
        'ImageListOffsetCornerBlend
        '
        Me.ImageListOffsetCornerBlend.ImageStream = CType(resources.GetObject("ImageListOffsetCornerBlend.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOffsetCornerBlend.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(0, "Arc.bmp")
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(1, "Chamfer.bmp")
        Me.ImageListOffsetCornerBlend.Images.SetKeyName(2, "None.bmp")
        '
        'PanelDisclaimer
        '
        resources.ApplyResources(Me.PanelDisclaimer, "PanelDisclaimer")
        Me.PanelDisclaimer.Controls.Add(Me.GroupBox7)
        Me.PanelDisclaimer.MinimumSize = New System.Drawing.Size(835, 67)
        Me.PanelDisclaimer.Name = "PanelDisclaimer"
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.TextBox1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn1.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn2.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.FillWeight = 94.45875!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.WindowText
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn12.FillWeight = 60.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewAdvancedButtonColumn1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridViewAdvancedButtonColumn1.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewAdvancedButtonColumn1.FillWeight = 25.0!
        resources.ApplyResources(Me.DataGridViewAdvancedButtonColumn1, "DataGridViewAdvancedButtonColumn1")
        Me.DataGridViewAdvancedButtonColumn1.Name = "DataGridViewAdvancedButtonColumn1"
        Me.DataGridViewAdvancedButtonColumn1.ReadOnly = True
        Me.DataGridViewAdvancedButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewAdvancedButtonColumn2
        '
        Me.DataGridViewAdvancedButtonColumn2.FillWeight = 25.0!
        resources.ApplyResources(Me.DataGridViewAdvancedButtonColumn2, "DataGridViewAdvancedButtonColumn2")
        Me.DataGridViewAdvancedButtonColumn2.Name = "DataGridViewAdvancedButtonColumn2"
        Me.DataGridViewAdvancedButtonColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewButtonColumn1
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle21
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
        'OldVisionGui
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDisclaimer)
        Me.Controls.Add(Me.PanelOffsetWirePath)
        Me.Controls.Add(Me.PanelQuality)
        Me.Name = "OldVisionGui"
        Me.PanelQuality.ResumeLayout(False)
        Me.gbUseFinishQuality.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gbQuality.ResumeLayout(False)
        CType(Me.settingsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOffsetWirePath.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.offsetsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.PanelDisclaimer.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelQuality As System.Windows.Forms.Panel
    Friend WithEvents gbQuality As System.Windows.Forms.GroupBox
    Friend WithEvents settingsDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cbOffsetWirePath As StretchCombo
    Friend WithEvents PanelOffsetWirePath As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents offsetsDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cbEliminatesUndercut As StretchCombo
    Friend WithEvents ImageListDalvoVia As System.Windows.Forms.ImageList
    Friend WithEvents DataGridViewButtonColumn1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewButtonColumn2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewAdvancedButtonColumn1 As DataGridViewAdvancedButtonColumn
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAutomaticQTA As StretchCombo
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewAdvancedButtonColumn2 As DataGridViewAdvancedButtonColumn
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewComboBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn4 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn5 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn7 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImageListVariocut As System.Windows.Forms.ImageList
    Friend WithEvents cbVariocut As ImageComboBox
    Friend WithEvents cbOffsetCornerBlend As ImageComboBox
    Friend WithEvents ImageListOffsetCornerBlend As System.Windows.Forms.ImageList
    Friend WithEvents clDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clRa As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTkm As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTe As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clHighSpeed As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clHighQuality As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clQualityTargetName As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clDescriptionOWP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clNumberOfCuts As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clRough As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clSkim9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PanelDisclaimer As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents gbUseFinishQuality As GroupBox
    Friend WithEvents cbUseFinishQuality As StretchCombo
End Class
