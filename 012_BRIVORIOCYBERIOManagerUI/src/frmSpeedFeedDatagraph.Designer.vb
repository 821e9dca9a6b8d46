<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpeedFeedDatagraph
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
        Dim PaintElement1 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim PaintElement2 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim PaintElement3 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim PaintElement4 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim PaintElement5 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpeedFeedDatagraph))
        Me.Panelgraph = New System.Windows.Forms.Panel
        Me.GroupBoxgraph = New System.Windows.Forms.GroupBox
        Me.UltraChart3 = New Infragistics.Win.UltraWinChart.UltraChart
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.ComboBoxPlottype = New System.Windows.Forms.ComboBox
        Me.LabelPlotType = New System.Windows.Forms.Label
        Me.ComboBoxUnit = New System.Windows.Forms.ComboBox
        Me.LabelDisplayUnit = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelData = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelfeed = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelSpeed = New System.Windows.Forms.ToolStripStatusLabel
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.Panelgraph.SuspendLayout()
        Me.GroupBoxgraph.SuspendLayout()
        CType(Me.UltraChart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSettings.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panelgraph
        '
        Me.Panelgraph.Controls.Add(Me.GroupBoxgraph)
        Me.Panelgraph.Controls.Add(Me.GroupBoxSettings)
        Me.Panelgraph.Controls.Add(Me.StatusStrip1)
        Me.Panelgraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panelgraph.Location = New System.Drawing.Point(0, 0)
        Me.Panelgraph.Name = "Panelgraph"
        Me.Panelgraph.Padding = New System.Windows.Forms.Padding(5)
        Me.Panelgraph.Size = New System.Drawing.Size(672, 420)
        Me.Panelgraph.TabIndex = 4
        '
        'GroupBoxgraph
        '
        Me.GroupBoxgraph.Controls.Add(Me.UltraChart3)
        Me.GroupBoxgraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxgraph.Location = New System.Drawing.Point(5, 55)
        Me.GroupBoxgraph.Name = "GroupBoxgraph"
        Me.GroupBoxgraph.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBoxgraph.Size = New System.Drawing.Size(662, 338)
        Me.GroupBoxgraph.TabIndex = 0
        Me.GroupBoxgraph.TabStop = False
        Me.GroupBoxgraph.Text = "Graph"
        '
        'UltraChart3
        '
        Me.UltraChart3.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.UltraChart3.Axis.X.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.UltraChart3.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.X.Labels.ItemFormatString = ""
        Me.UltraChart3.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.UltraChart3.Axis.X.Labels.SeriesLabels.FormatString = "String.Empty"
        Me.UltraChart3.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.UltraChart3.Axis.X.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.X.LineEndCapStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.ArrowAnchor
        Me.UltraChart3.Axis.X.LineThickness = 1
        Me.UltraChart3.Axis.X.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.X.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.X.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.X.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.X.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.X.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.X.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.X.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.X.Visible = False
        Me.UltraChart3.Axis.X2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.X2.Labels.ItemFormatString = ""
        Me.UltraChart3.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.UltraChart3.Axis.X2.Labels.SeriesLabels.FormatString = "String.Empty"
        Me.UltraChart3.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.UltraChart3.Axis.X2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.X2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.X2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.X2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.X2.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.X2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.X2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.X2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.X2.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.X2.Visible = False
        Me.UltraChart3.Axis.Y.Extent = 40
        Me.UltraChart3.Axis.Y.Labels.Font = New System.Drawing.Font("Verdana", 7.0!)
        Me.UltraChart3.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.UltraChart3.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Y.Labels.SeriesLabels.FormatString = ""
        Me.UltraChart3.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Y.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Y.LineEndCapStyle = Infragistics.UltraChart.Shared.Styles.LineCapStyle.ArrowAnchor
        Me.UltraChart3.Axis.Y.LineThickness = 1
        Me.UltraChart3.Axis.Y.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Y.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.Y.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Y.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.Y.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Y.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.Y.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Y.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.Y.TickmarkInterval = 40
        Me.UltraChart3.Axis.Y.TickmarkStyle = Infragistics.UltraChart.Shared.Styles.AxisTickStyle.Smart
        Me.UltraChart3.Axis.Y.Visible = True
        Me.UltraChart3.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.Y2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.UltraChart3.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Y2.Labels.SeriesLabels.FormatString = ""
        Me.UltraChart3.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Y2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Y2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Y2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.Y2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Y2.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.Y2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Y2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.Y2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Y2.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.Y2.Visible = True
        Me.UltraChart3.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.Z.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.UltraChart3.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.UltraChart3.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Z.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Z.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Z.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.Z.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Z.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.Z.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Z.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.Z.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Z.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.Z.Visible = True
        Me.UltraChart3.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.Z2.Labels.ItemFormatString = ""
        Me.UltraChart3.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.UltraChart3.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.UltraChart3.Axis.Z2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.UltraChart3.Axis.Z2.MajorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Z2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
        Me.UltraChart3.Axis.Z2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Z2.MajorGridLines.Visible = True
        Me.UltraChart3.Axis.Z2.MinorGridLines.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.Axis.Z2.MinorGridLines.Color = System.Drawing.Color.LightGray
        Me.UltraChart3.Axis.Z2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
        Me.UltraChart3.Axis.Z2.MinorGridLines.Visible = False
        Me.UltraChart3.Axis.Z2.Visible = True
        Me.UltraChart3.Border.CornerRadius = 5
        Me.UltraChart3.ChartType = Infragistics.UltraChart.Shared.Styles.ChartType.LineChart3D
        Me.UltraChart3.ColorModel.AlphaLevel = CType(255, Byte)
        Me.UltraChart3.ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomSkin
        PaintElement1.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.Gradient
        PaintElement1.Fill = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(36, Byte), Integer))
        PaintElement1.FillGradientStyle = Infragistics.UltraChart.Shared.Styles.GradientStyle.ForwardDiagonal
        PaintElement1.FillStopColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(17, Byte), Integer))
        PaintElement1.Stroke = System.Drawing.Color.Transparent
        PaintElement2.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.Gradient
        PaintElement2.Fill = System.Drawing.Color.FromArgb(CType(CType(7, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(176, Byte), Integer))
        PaintElement2.FillGradientStyle = Infragistics.UltraChart.Shared.Styles.GradientStyle.ForwardDiagonal
        PaintElement2.FillStopColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        PaintElement2.Stroke = System.Drawing.Color.Transparent
        PaintElement3.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.Gradient
        PaintElement3.Fill = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(5, Byte), Integer))
        PaintElement3.FillGradientStyle = Infragistics.UltraChart.Shared.Styles.GradientStyle.ForwardDiagonal
        PaintElement3.FillStopColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(16, Byte), Integer))
        PaintElement3.Stroke = System.Drawing.Color.Transparent
        PaintElement4.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.Gradient
        PaintElement4.Fill = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(2, Byte), Integer))
        PaintElement4.FillGradientStyle = Infragistics.UltraChart.Shared.Styles.GradientStyle.ForwardDiagonal
        PaintElement4.FillStopColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(81, Byte), Integer))
        PaintElement4.Stroke = System.Drawing.Color.Transparent
        PaintElement5.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.Gradient
        PaintElement5.Fill = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(10, Byte), Integer))
        PaintElement5.FillGradientStyle = Infragistics.UltraChart.Shared.Styles.GradientStyle.ForwardDiagonal
        PaintElement5.FillStopColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(66, Byte), Integer))
        PaintElement5.Stroke = System.Drawing.Color.Transparent
        Me.UltraChart3.ColorModel.Skin.PEs.AddRange(New Infragistics.UltraChart.Resources.Appearance.PaintElement() {PaintElement1, PaintElement2, PaintElement3, PaintElement4, PaintElement5})
        Me.UltraChart3.Data.EmptyStyle.LineStyle.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dash
        Me.UltraChart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraChart3.EmptyChartText = ""
        Me.UltraChart3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraChart3.Legend.DataAssociation = Infragistics.UltraChart.Shared.Styles.ChartTypeData.Y
        Me.UltraChart3.Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Right
        Me.UltraChart3.Legend.MoreIndicatorText = "More..."
        Me.UltraChart3.Legend.SpanPercentage = 10
        Me.UltraChart3.Location = New System.Drawing.Point(5, 18)
        Me.UltraChart3.Name = "UltraChart3"
        Me.UltraChart3.Size = New System.Drawing.Size(652, 315)
        Me.UltraChart3.TabIndex = 9
        Me.UltraChart3.TitleBottom.Visible = False
        Me.UltraChart3.Tooltips.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        Me.UltraChart3.Tooltips.HighlightFillColor = System.Drawing.Color.DimGray
        Me.UltraChart3.Tooltips.HighlightOutlineColor = System.Drawing.Color.DarkGray
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.ButtonHelp)
        Me.GroupBoxSettings.Controls.Add(Me.ComboBoxPlottype)
        Me.GroupBoxSettings.Controls.Add(Me.LabelPlotType)
        Me.GroupBoxSettings.Controls.Add(Me.ComboBoxUnit)
        Me.GroupBoxSettings.Controls.Add(Me.LabelDisplayUnit)
        Me.GroupBoxSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBoxSettings.Location = New System.Drawing.Point(5, 5)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(662, 50)
        Me.GroupBoxSettings.TabIndex = 0
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Settings"
        '
        'ComboBoxPlottype
        '
        Me.ComboBoxPlottype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPlottype.FormattingEnabled = True
        Me.ComboBoxPlottype.Location = New System.Drawing.Point(299, 20)
        Me.ComboBoxPlottype.Name = "ComboBoxPlottype"
        Me.ComboBoxPlottype.Size = New System.Drawing.Size(123, 21)
        Me.ComboBoxPlottype.TabIndex = 6
        '
        'LabelPlotType
        '
        Me.LabelPlotType.AutoSize = True
        Me.LabelPlotType.Location = New System.Drawing.Point(223, 23)
        Me.LabelPlotType.Name = "LabelPlotType"
        Me.LabelPlotType.Size = New System.Drawing.Size(70, 13)
        Me.LabelPlotType.TabIndex = 5
        Me.LabelPlotType.Text = "Display Data:"
        '
        'ComboBoxUnit
        '
        Me.ComboBoxUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUnit.FormattingEnabled = True
        Me.ComboBoxUnit.Location = New System.Drawing.Point(78, 20)
        Me.ComboBoxUnit.Name = "ComboBoxUnit"
        Me.ComboBoxUnit.Size = New System.Drawing.Size(123, 21)
        Me.ComboBoxUnit.TabIndex = 1
        '
        'LabelDisplayUnit
        '
        Me.LabelDisplayUnit.AutoSize = True
        Me.LabelDisplayUnit.Location = New System.Drawing.Point(7, 23)
        Me.LabelDisplayUnit.Name = "LabelDisplayUnit"
        Me.LabelDisplayUnit.Size = New System.Drawing.Size(66, 13)
        Me.LabelDisplayUnit.TabIndex = 0
        Me.LabelDisplayUnit.Text = "Display Unit:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelData, Me.ToolStripStatusLabelfeed, Me.ToolStripStatusLabelSpeed})
        Me.StatusStrip1.Location = New System.Drawing.Point(5, 393)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(662, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelData
        '
        Me.ToolStripStatusLabelData.Name = "ToolStripStatusLabelData"
        Me.ToolStripStatusLabelData.Size = New System.Drawing.Size(85, 17)
        Me.ToolStripStatusLabelData.Text = "Tool Diameter:"
        '
        'ToolStripStatusLabelfeed
        '
        Me.ToolStripStatusLabelfeed.Name = "ToolStripStatusLabelfeed"
        Me.ToolStripStatusLabelfeed.Size = New System.Drawing.Size(35, 17)
        Me.ToolStripStatusLabelfeed.Text = "Feed:"
        '
        'ToolStripStatusLabelSpeed
        '
        Me.ToolStripStatusLabelSpeed.Name = "ToolStripStatusLabelSpeed"
        Me.ToolStripStatusLabelSpeed.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabelSpeed.Text = "ToolStripStatusLabel1"
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Location = New System.Drawing.Point(568, 20)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(87, 22)
        Me.ButtonHelp.TabIndex = 7
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'frmSpeedFeedDatagraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 420)
        Me.Controls.Add(Me.Panelgraph)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(565, 445)
        Me.Name = "frmSpeedFeedDatagraph"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Speed Feed Data Graph"
        Me.Panelgraph.ResumeLayout(False)
        Me.Panelgraph.PerformLayout()
        Me.GroupBoxgraph.ResumeLayout(False)
        CType(Me.UltraChart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxSettings.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panelgraph As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxgraph As System.Windows.Forms.GroupBox
    Private WithEvents UltraChart3 As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxPlottype As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPlotType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxUnit As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDisplayUnit As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelData As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelfeed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelSpeed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
End Class
