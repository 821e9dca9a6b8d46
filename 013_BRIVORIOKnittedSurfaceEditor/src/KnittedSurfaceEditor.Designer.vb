<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KnittedSurfaceEditor
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        m_VerticesSelectionSet = Nothing
        m_FacesSelectionSet = Nothing
        m_FacesSelectionSet = Nothing
        AddInApp.espApplication.Document.ActiveSelectionSet = Nothing

        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KnittedSurfaceEditor))
        Me.ExpandableGroupBoxBorderPointsToConnect = New BRIVORIO.Controls.ExpandableGroupBox
        Me.MultiItemDigitizeBorderPoints = New BRIVORIO.Controls.MultiItemDigitizeControl
        Me.ExpandableGroupBoxStartVertix = New BRIVORIO.Controls.ExpandableGroupBox
        Me.SingleItemDigitizeControl1 = New BRIVORIO.Controls.SingleItemDigitizeControl
        Me.ExpandableGroupBox1 = New BRIVORIO.Controls.ExpandableGroupBox
        Me.Panelborderconnection = New System.Windows.Forms.Panel
        Me.ComboBoxBorderConnection = New System.Windows.Forms.ComboBox
        Me.LabelBorderConnection = New System.Windows.Forms.Label
        Me.Panelcornerconnection = New System.Windows.Forms.Panel
        Me.ComboBoxCornerConnection = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelSurfaceposition = New System.Windows.Forms.Panel
        Me.ValidatedTextBoxsurfaceposition = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.Labelsurfaceposition = New System.Windows.Forms.Label
        Me.PanelGridDivisions = New System.Windows.Forms.Panel
        Me.ValidatedTextBoxgriddivisions = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.Labelgriddivisions = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ValidatedTextBoxMaxTangencyDeviation = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.LabelMaxTangency = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ComboBoxEdgeSynchronization = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ComboBoxStartEndContinuity = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ComboBoxSmoothSurface = New System.Windows.Forms.ComboBox
        Me.LabelSmoothSurface = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ValidatedTextBoxTolerance = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.LabelTolerance = New System.Windows.Forms.Label
        Me.ExpandableGroupBoxFaces = New BRIVORIO.Controls.ExpandableGroupBox
        Me.MultiItemDigitizeControlFaces = New BRIVORIO.Controls.MultiItemDigitizeControl
        Me.ExpandableGroupBoxVertices = New BRIVORIO.Controls.ExpandableGroupBox
        Me.MultiItemDigitizeControlVertices = New BRIVORIO.Controls.MultiItemDigitizeControl
        Me.ExpandableGroupBoxFaces2 = New BRIVORIO.Controls.ExpandableGroupBox
        Me.MultiItemDigitizeControlsurface2 = New BRIVORIO.Controls.MultiItemDigitizeControl
        Me.ExpandableGroupBoxVertices2 = New BRIVORIO.Controls.ExpandableGroupBox
        Me.MultiItemDigitizeControlVertices2 = New BRIVORIO.Controls.MultiItemDigitizeControl
        Me.PanelDigitizeControls = New System.Windows.Forms.Panel
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splittervertices = New System.Windows.Forms.Splitter
        Me.SplitterFaces = New System.Windows.Forms.Splitter
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxBorderPointsToConnect.SuspendLayout()
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxStartVertix.SuspendLayout()
        Me.ExpandableGroupBox1.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBox1.SuspendLayout()
        Me.Panelborderconnection.SuspendLayout()
        Me.Panelcornerconnection.SuspendLayout()
        Me.PanelSurfaceposition.SuspendLayout()
        Me.PanelGridDivisions.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ExpandableGroupBoxFaces.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxFaces.SuspendLayout()
        Me.ExpandableGroupBoxVertices.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxVertices.SuspendLayout()
        Me.ExpandableGroupBoxFaces2.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxFaces2.SuspendLayout()
        Me.ExpandableGroupBoxVertices2.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxVertices2.SuspendLayout()
        Me.PanelDigitizeControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandableGroupBoxBorderPointsToConnect
        '
        Me.ExpandableGroupBoxBorderPointsToConnect.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxBorderPointsToConnect.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxBorderPointsToConnect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxBorderPointsToConnect.BorderWidth = 1
        Me.ExpandableGroupBoxBorderPointsToConnect.Caption = "Border Points to Connect"
        Me.ExpandableGroupBoxBorderPointsToConnect.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxBorderPointsToConnect.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxBorderPointsToConnect.ControlsPanel
        '
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.Controls.Add(Me.MultiItemDigitizeBorderPoints)
        resources.ApplyResources(Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel, "ExpandableGroupBoxBorderPointsToConnect.ControlsPanel")
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxBorderPointsToConnect.Curvature = 4
        Me.ExpandableGroupBoxBorderPointsToConnect.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxBorderPointsToConnect, "ExpandableGroupBoxBorderPointsToConnect")
        Me.ExpandableGroupBoxBorderPointsToConnect.Expanded = True
        Me.ExpandableGroupBoxBorderPointsToConnect.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxBorderPointsToConnect.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxBorderPointsToConnect.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxBorderPointsToConnect.Name = "ExpandableGroupBoxBorderPointsToConnect"
        '
        'MultiItemDigitizeBorderPoints
        '
        Me.MultiItemDigitizeBorderPoints.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeBorderPoints.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeBorderPoints.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2010, EspritConstants.espDigitizeType), CType(3006, EspritConstants.espDigitizeType)}
        resources.ApplyResources(Me.MultiItemDigitizeBorderPoints, "MultiItemDigitizeBorderPoints")
        Me.MultiItemDigitizeBorderPoints.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeBorderPoints.ItemSelectionColor = System.Drawing.Color.Empty
        Me.MultiItemDigitizeBorderPoints.Name = "MultiItemDigitizeBorderPoints"
        Me.MultiItemDigitizeBorderPoints.NewProperty = False
        Me.MultiItemDigitizeBorderPoints.SelectionPromptOverride = ""
        Me.MultiItemDigitizeBorderPoints.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeBorderPoints.ShowSelectionArrow = False
        '
        'ExpandableGroupBoxStartVertix
        '
        Me.ExpandableGroupBoxStartVertix.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxStartVertix.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxStartVertix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxStartVertix.BorderWidth = 1
        Me.ExpandableGroupBoxStartVertix.Caption = "Start Vertex"
        Me.ExpandableGroupBoxStartVertix.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxStartVertix.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxStartVertix.ControlsPanel
        '
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.Controls.Add(Me.SingleItemDigitizeControl1)
        resources.ApplyResources(Me.ExpandableGroupBoxStartVertix.ControlsPanel, "ExpandableGroupBoxStartVertix.ControlsPanel")
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxStartVertix.Curvature = 4
        Me.ExpandableGroupBoxStartVertix.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxStartVertix, "ExpandableGroupBoxStartVertix")
        Me.ExpandableGroupBoxStartVertix.Expanded = True
        Me.ExpandableGroupBoxStartVertix.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxStartVertix.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxStartVertix.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxStartVertix.Name = "ExpandableGroupBoxStartVertix"
        '
        'SingleItemDigitizeControl1
        '
        Me.SingleItemDigitizeControl1.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SingleItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = False
        Me.SingleItemDigitizeControl1.DigitizeBorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SingleItemDigitizeControl1.DigitizeInfo = Nothing
        Me.SingleItemDigitizeControl1.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2010, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType), CType(0, EspritConstants.espDigitizeType),
            CType(3003, EspritConstants.espDigitizeType)}
        Me.SingleItemDigitizeControl1.DigitizePointColor = System.Drawing.Color.Green
        resources.ApplyResources(Me.SingleItemDigitizeControl1, "SingleItemDigitizeControl1")
        Me.SingleItemDigitizeControl1.EnsureObjectsExclusive = False
        Me.SingleItemDigitizeControl1.ItemSelectionColor = System.Drawing.Color.Red
        Me.SingleItemDigitizeControl1.Name = "SingleItemDigitizeControl1"
        Me.SingleItemDigitizeControl1.PlotDigitizeInfoPoint = False
        Me.SingleItemDigitizeControl1.SelectedObject = Nothing
        Me.SingleItemDigitizeControl1.SelectionPromptOverride = ""
        Me.SingleItemDigitizeControl1.SelectionStyle = BRIVORIO.Controls.SingleItemDigitizeControl.eSelectionStyle.SS_BEGIN
        Me.SingleItemDigitizeControl1.ShowActiveSelectionColor = False
        '
        'ExpandableGroupBox1
        '
        resources.ApplyResources(Me.ExpandableGroupBox1, "ExpandableGroupBox1")
        Me.ExpandableGroupBox1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBox1.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBox1.BorderWidth = 1
        Me.ExpandableGroupBox1.Caption = "Settings"
        Me.ExpandableGroupBox1.CollapsedImage = CType(resources.GetObject("ExpandableGroupBox1.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBox1.ControlsPanel
        '
        Me.ExpandableGroupBox1.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBox1.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panelborderconnection)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panelcornerconnection)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.PanelSurfaceposition)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.PanelGridDivisions)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panel5)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panel4)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panel3)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panel2)
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.ExpandableGroupBox1.ControlsPanel, "ExpandableGroupBox1.ControlsPanel")
        Me.ExpandableGroupBox1.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBox1.Curvature = 4
        Me.ExpandableGroupBox1.DisableCollapsing = True
        Me.ExpandableGroupBox1.Expanded = True
        Me.ExpandableGroupBox1.ExpandedImage = CType(resources.GetObject("ExpandableGroupBox1.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBox1.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBox1.Name = "ExpandableGroupBox1"
        '
        'Panelborderconnection
        '
        Me.Panelborderconnection.Controls.Add(Me.ComboBoxBorderConnection)
        Me.Panelborderconnection.Controls.Add(Me.LabelBorderConnection)
        resources.ApplyResources(Me.Panelborderconnection, "Panelborderconnection")
        Me.Panelborderconnection.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panelborderconnection.Name = "Panelborderconnection"
        '
        'ComboBoxBorderConnection
        '
        resources.ApplyResources(Me.ComboBoxBorderConnection, "ComboBoxBorderConnection")
        Me.ComboBoxBorderConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBorderConnection.FormattingEnabled = True
        Me.ComboBoxBorderConnection.Name = "ComboBoxBorderConnection"
        '
        'LabelBorderConnection
        '
        resources.ApplyResources(Me.LabelBorderConnection, "LabelBorderConnection")
        Me.LabelBorderConnection.Name = "LabelBorderConnection"
        '
        'Panelcornerconnection
        '
        Me.Panelcornerconnection.Controls.Add(Me.ComboBoxCornerConnection)
        Me.Panelcornerconnection.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panelcornerconnection, "Panelcornerconnection")
        Me.Panelcornerconnection.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panelcornerconnection.Name = "Panelcornerconnection"
        '
        'ComboBoxCornerConnection
        '
        resources.ApplyResources(Me.ComboBoxCornerConnection, "ComboBoxCornerConnection")
        Me.ComboBoxCornerConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCornerConnection.FormattingEnabled = True
        Me.ComboBoxCornerConnection.Name = "ComboBoxCornerConnection"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'PanelSurfaceposition
        '
        Me.PanelSurfaceposition.Controls.Add(Me.ValidatedTextBoxsurfaceposition)
        Me.PanelSurfaceposition.Controls.Add(Me.Labelsurfaceposition)
        resources.ApplyResources(Me.PanelSurfaceposition, "PanelSurfaceposition")
        Me.PanelSurfaceposition.MinimumSize = New System.Drawing.Size(0, 25)
        Me.PanelSurfaceposition.Name = "PanelSurfaceposition"
        '
        'ValidatedTextBoxsurfaceposition
        '
        Me.ValidatedTextBoxsurfaceposition.AllowExpression = True
        resources.ApplyResources(Me.ValidatedTextBoxsurfaceposition, "ValidatedTextBoxsurfaceposition")
        Me.ValidatedTextBoxsurfaceposition.IgnoreValidation = False
        Me.ValidatedTextBoxsurfaceposition.Name = "ValidatedTextBoxsurfaceposition"
        Me.ValidatedTextBoxsurfaceposition.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxsurfaceposition.ToolTipText = Nothing
        Me.ValidatedTextBoxsurfaceposition.TrailingDigits = 2
        '
        'Labelsurfaceposition
        '
        resources.ApplyResources(Me.Labelsurfaceposition, "Labelsurfaceposition")
        Me.Labelsurfaceposition.Name = "Labelsurfaceposition"
        '
        'PanelGridDivisions
        '
        Me.PanelGridDivisions.Controls.Add(Me.ValidatedTextBoxgriddivisions)
        Me.PanelGridDivisions.Controls.Add(Me.Labelgriddivisions)
        resources.ApplyResources(Me.PanelGridDivisions, "PanelGridDivisions")
        Me.PanelGridDivisions.MinimumSize = New System.Drawing.Size(0, 25)
        Me.PanelGridDivisions.Name = "PanelGridDivisions"
        '
        'ValidatedTextBoxgriddivisions
        '
        Me.ValidatedTextBoxgriddivisions.AllowExpression = True
        resources.ApplyResources(Me.ValidatedTextBoxgriddivisions, "ValidatedTextBoxgriddivisions")
        Me.ValidatedTextBoxgriddivisions.IgnoreValidation = False
        Me.ValidatedTextBoxgriddivisions.Name = "ValidatedTextBoxgriddivisions"
        Me.ValidatedTextBoxgriddivisions.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxgriddivisions.ToolTipText = Nothing
        Me.ValidatedTextBoxgriddivisions.TrailingDigits = 0
        '
        'Labelgriddivisions
        '
        resources.ApplyResources(Me.Labelgriddivisions, "Labelgriddivisions")
        Me.Labelgriddivisions.Name = "Labelgriddivisions"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ValidatedTextBoxMaxTangencyDeviation)
        Me.Panel5.Controls.Add(Me.LabelMaxTangency)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel5.Name = "Panel5"
        '
        'ValidatedTextBoxMaxTangencyDeviation
        '
        Me.ValidatedTextBoxMaxTangencyDeviation.AllowExpression = True
        resources.ApplyResources(Me.ValidatedTextBoxMaxTangencyDeviation, "ValidatedTextBoxMaxTangencyDeviation")
        Me.ValidatedTextBoxMaxTangencyDeviation.IgnoreValidation = False
        Me.ValidatedTextBoxMaxTangencyDeviation.Name = "ValidatedTextBoxMaxTangencyDeviation"
        Me.ValidatedTextBoxMaxTangencyDeviation.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxMaxTangencyDeviation.ToolTipText = Nothing
        Me.ValidatedTextBoxMaxTangencyDeviation.TrailingDigits = 6
        '
        'LabelMaxTangency
        '
        resources.ApplyResources(Me.LabelMaxTangency, "LabelMaxTangency")
        Me.LabelMaxTangency.Name = "LabelMaxTangency"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ComboBoxEdgeSynchronization)
        Me.Panel4.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel4.Name = "Panel4"
        '
        'ComboBoxEdgeSynchronization
        '
        resources.ApplyResources(Me.ComboBoxEdgeSynchronization, "ComboBoxEdgeSynchronization")
        Me.ComboBoxEdgeSynchronization.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEdgeSynchronization.FormattingEnabled = True
        Me.ComboBoxEdgeSynchronization.Name = "ComboBoxEdgeSynchronization"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ComboBoxStartEndContinuity)
        Me.Panel3.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel3.Name = "Panel3"
        '
        'ComboBoxStartEndContinuity
        '
        resources.ApplyResources(Me.ComboBoxStartEndContinuity, "ComboBoxStartEndContinuity")
        Me.ComboBoxStartEndContinuity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStartEndContinuity.FormattingEnabled = True
        Me.ComboBoxStartEndContinuity.Name = "ComboBoxStartEndContinuity"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ComboBoxSmoothSurface)
        Me.Panel2.Controls.Add(Me.LabelSmoothSurface)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel2.Name = "Panel2"
        '
        'ComboBoxSmoothSurface
        '
        resources.ApplyResources(Me.ComboBoxSmoothSurface, "ComboBoxSmoothSurface")
        Me.ComboBoxSmoothSurface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSmoothSurface.FormattingEnabled = True
        Me.ComboBoxSmoothSurface.Name = "ComboBoxSmoothSurface"
        '
        'LabelSmoothSurface
        '
        resources.ApplyResources(Me.LabelSmoothSurface, "LabelSmoothSurface")
        Me.LabelSmoothSurface.Name = "LabelSmoothSurface"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ValidatedTextBoxTolerance)
        Me.Panel1.Controls.Add(Me.LabelTolerance)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel1.Name = "Panel1"
        '
        'ValidatedTextBoxTolerance
        '
        Me.ValidatedTextBoxTolerance.AllowExpression = True
        resources.ApplyResources(Me.ValidatedTextBoxTolerance, "ValidatedTextBoxTolerance")
        Me.ValidatedTextBoxTolerance.IgnoreValidation = False
        Me.ValidatedTextBoxTolerance.Name = "ValidatedTextBoxTolerance"
        Me.ValidatedTextBoxTolerance.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxTolerance.ToolTipText = Nothing
        Me.ValidatedTextBoxTolerance.TrailingDigits = 6
        '
        'LabelTolerance
        '
        resources.ApplyResources(Me.LabelTolerance, "LabelTolerance")
        Me.LabelTolerance.Name = "LabelTolerance"
        '
        'ExpandableGroupBoxFaces
        '
        Me.ExpandableGroupBoxFaces.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxFaces.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxFaces.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxFaces.BorderWidth = 1
        Me.ExpandableGroupBoxFaces.Caption = "Faces"
        Me.ExpandableGroupBoxFaces.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxFaces.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxFaces.ControlsPanel
        '
        Me.ExpandableGroupBoxFaces.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxFaces.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxFaces.ControlsPanel.Controls.Add(Me.MultiItemDigitizeControlFaces)
        resources.ApplyResources(Me.ExpandableGroupBoxFaces.ControlsPanel, "ExpandableGroupBoxFaces.ControlsPanel")
        Me.ExpandableGroupBoxFaces.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxFaces.Curvature = 4
        Me.ExpandableGroupBoxFaces.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxFaces, "ExpandableGroupBoxFaces")
        Me.ExpandableGroupBoxFaces.Expanded = True
        Me.ExpandableGroupBoxFaces.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxFaces.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxFaces.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxFaces.Name = "ExpandableGroupBoxFaces"
        '
        'MultiItemDigitizeControlFaces
        '
        Me.MultiItemDigitizeControlFaces.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeControlFaces.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeControlFaces.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2002, EspritConstants.espDigitizeType), CType(3006, EspritConstants.espDigitizeType)}
        resources.ApplyResources(Me.MultiItemDigitizeControlFaces, "MultiItemDigitizeControlFaces")
        Me.MultiItemDigitizeControlFaces.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeControlFaces.ItemSelectionColor = System.Drawing.Color.Empty
        Me.MultiItemDigitizeControlFaces.Name = "MultiItemDigitizeControlFaces"
        Me.MultiItemDigitizeControlFaces.NewProperty = False
        Me.MultiItemDigitizeControlFaces.SelectionPromptOverride = ""
        Me.MultiItemDigitizeControlFaces.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeControlFaces.ShowSelectionArrow = False
        '
        'ExpandableGroupBoxVertices
        '
        Me.ExpandableGroupBoxVertices.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxVertices.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxVertices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxVertices.BorderWidth = 1
        Me.ExpandableGroupBoxVertices.Caption = "Vertices"
        Me.ExpandableGroupBoxVertices.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxVertices.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxVertices.ControlsPanel
        '
        Me.ExpandableGroupBoxVertices.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxVertices.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxVertices.ControlsPanel.Controls.Add(Me.MultiItemDigitizeControlVertices)
        resources.ApplyResources(Me.ExpandableGroupBoxVertices.ControlsPanel, "ExpandableGroupBoxVertices.ControlsPanel")
        Me.ExpandableGroupBoxVertices.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxVertices.Curvature = 4
        Me.ExpandableGroupBoxVertices.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxVertices, "ExpandableGroupBoxVertices")
        Me.ExpandableGroupBoxVertices.Expanded = True
        Me.ExpandableGroupBoxVertices.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxVertices.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxVertices.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxVertices.Name = "ExpandableGroupBoxVertices"
        '
        'MultiItemDigitizeControlVertices
        '
        Me.MultiItemDigitizeControlVertices.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeControlVertices.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeControlVertices.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2010, EspritConstants.espDigitizeType), CType(3006, EspritConstants.espDigitizeType)}
        resources.ApplyResources(Me.MultiItemDigitizeControlVertices, "MultiItemDigitizeControlVertices")
        Me.MultiItemDigitizeControlVertices.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeControlVertices.ItemSelectionColor = System.Drawing.Color.Empty
        Me.MultiItemDigitizeControlVertices.Name = "MultiItemDigitizeControlVertices"
        Me.MultiItemDigitizeControlVertices.NewProperty = False
        Me.MultiItemDigitizeControlVertices.SelectionPromptOverride = ""
        Me.MultiItemDigitizeControlVertices.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeControlVertices.ShowSelectionArrow = False
        '
        'ExpandableGroupBoxFaces2
        '
        Me.ExpandableGroupBoxFaces2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxFaces2.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxFaces2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxFaces2.BorderWidth = 1
        Me.ExpandableGroupBoxFaces2.Caption = "Surface 2 Faces"
        Me.ExpandableGroupBoxFaces2.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxFaces2.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxFaces2.ControlsPanel
        '
        Me.ExpandableGroupBoxFaces2.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxFaces2.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxFaces2.ControlsPanel.Controls.Add(Me.MultiItemDigitizeControlsurface2)
        resources.ApplyResources(Me.ExpandableGroupBoxFaces2.ControlsPanel, "ExpandableGroupBoxFaces2.ControlsPanel")
        Me.ExpandableGroupBoxFaces2.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxFaces2.Curvature = 4
        Me.ExpandableGroupBoxFaces2.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxFaces2, "ExpandableGroupBoxFaces2")
        Me.ExpandableGroupBoxFaces2.Expanded = True
        Me.ExpandableGroupBoxFaces2.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxFaces2.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxFaces2.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxFaces2.Name = "ExpandableGroupBoxFaces2"
        '
        'MultiItemDigitizeControlsurface2
        '
        Me.MultiItemDigitizeControlsurface2.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeControlsurface2.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeControlsurface2.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2002, EspritConstants.espDigitizeType), CType(3006, EspritConstants.espDigitizeType), CType(19, EspritConstants.espDigitizeType)}
        resources.ApplyResources(Me.MultiItemDigitizeControlsurface2, "MultiItemDigitizeControlsurface2")
        Me.MultiItemDigitizeControlsurface2.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeControlsurface2.ItemSelectionColor = System.Drawing.Color.Empty
        Me.MultiItemDigitizeControlsurface2.Name = "MultiItemDigitizeControlsurface2"
        Me.MultiItemDigitizeControlsurface2.NewProperty = False
        Me.MultiItemDigitizeControlsurface2.SelectionPromptOverride = ""
        Me.MultiItemDigitizeControlsurface2.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeControlsurface2.ShowSelectionArrow = False
        '
        'ExpandableGroupBoxVertices2
        '
        Me.ExpandableGroupBoxVertices2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxVertices2.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxVertices2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxVertices2.BorderWidth = 1
        Me.ExpandableGroupBoxVertices2.Caption = "Corner Connections"
        Me.ExpandableGroupBoxVertices2.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxVertices2.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxVertices2.ControlsPanel
        '
        Me.ExpandableGroupBoxVertices2.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxVertices2.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxVertices2.ControlsPanel.Controls.Add(Me.MultiItemDigitizeControlVertices2)
        resources.ApplyResources(Me.ExpandableGroupBoxVertices2.ControlsPanel, "ExpandableGroupBoxVertices2.ControlsPanel")
        Me.ExpandableGroupBoxVertices2.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxVertices2.Curvature = 4
        Me.ExpandableGroupBoxVertices2.DisableCollapsing = False
        resources.ApplyResources(Me.ExpandableGroupBoxVertices2, "ExpandableGroupBoxVertices2")
        Me.ExpandableGroupBoxVertices2.Expanded = True
        Me.ExpandableGroupBoxVertices2.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxVertices2.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxVertices2.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBoxVertices2.Name = "ExpandableGroupBoxVertices2"
        '
        'MultiItemDigitizeControlVertices2
        '
        Me.MultiItemDigitizeControlVertices2.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeControlVertices2.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeControlVertices2.DigitizeMask = New EspritConstants.espDigitizeType() {CType(2010, EspritConstants.espDigitizeType), CType(3006, EspritConstants.espDigitizeType)}
        resources.ApplyResources(Me.MultiItemDigitizeControlVertices2, "MultiItemDigitizeControlVertices2")
        Me.MultiItemDigitizeControlVertices2.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeControlVertices2.ItemSelectionColor = System.Drawing.Color.Empty
        Me.MultiItemDigitizeControlVertices2.Name = "MultiItemDigitizeControlVertices2"
        Me.MultiItemDigitizeControlVertices2.NewProperty = False
        Me.MultiItemDigitizeControlVertices2.SelectionPromptOverride = ""
        Me.MultiItemDigitizeControlVertices2.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeControlVertices2.ShowSelectionArrow = False
        '
        'PanelDigitizeControls
        '
        resources.ApplyResources(Me.PanelDigitizeControls, "PanelDigitizeControls")
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxBorderPointsToConnect)
        Me.PanelDigitizeControls.Controls.Add(Me.Splitter4)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxVertices2)
        Me.PanelDigitizeControls.Controls.Add(Me.Splitter3)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxStartVertix)
        Me.PanelDigitizeControls.Controls.Add(Me.Splitter1)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxVertices)
        Me.PanelDigitizeControls.Controls.Add(Me.Splittervertices)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxFaces2)
        Me.PanelDigitizeControls.Controls.Add(Me.SplitterFaces)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBoxFaces)
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBox1)
        Me.PanelDigitizeControls.Name = "PanelDigitizeControls"
        '
        'Splitter4
        '
        resources.ApplyResources(Me.Splitter4, "Splitter4")
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.TabStop = False
        '
        'Splitter3
        '
        resources.ApplyResources(Me.Splitter3, "Splitter3")
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.TabStop = False
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'Splittervertices
        '
        resources.ApplyResources(Me.Splittervertices, "Splittervertices")
        Me.Splittervertices.Name = "Splittervertices"
        Me.Splittervertices.TabStop = False
        '
        'SplitterFaces
        '
        resources.ApplyResources(Me.SplitterFaces, "SplitterFaces")
        Me.SplitterFaces.Name = "SplitterFaces"
        Me.SplitterFaces.TabStop = False
        '
        'KnittedSurfaceEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDigitizeControls)
        Me.Name = "KnittedSurfaceEditor"
        Me.ExpandableGroupBoxBorderPointsToConnect.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxBorderPointsToConnect.ResumeLayout(False)
        Me.ExpandableGroupBoxStartVertix.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxStartVertix.ResumeLayout(False)
        Me.ExpandableGroupBox1.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBox1.ResumeLayout(False)
        Me.Panelborderconnection.ResumeLayout(False)
        Me.Panelcornerconnection.ResumeLayout(False)
        Me.PanelSurfaceposition.ResumeLayout(False)
        Me.PanelSurfaceposition.PerformLayout()
        Me.PanelGridDivisions.ResumeLayout(False)
        Me.PanelGridDivisions.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ExpandableGroupBoxFaces.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxFaces.ResumeLayout(False)
        Me.ExpandableGroupBoxVertices.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxVertices.ResumeLayout(False)
        Me.ExpandableGroupBoxFaces2.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxFaces2.ResumeLayout(False)
        Me.ExpandableGroupBoxVertices2.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxVertices2.ResumeLayout(False)
        Me.PanelDigitizeControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelDigitizeControls As System.Windows.Forms.Panel
    Friend WithEvents ExpandableGroupBox1 As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents LabelTolerance As System.Windows.Forms.Label
    Friend WithEvents ValidatedTextBoxTolerance As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents ExpandableGroupBoxFaces As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents ExpandableGroupBoxVertices As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents MultiItemDigitizeControlVertices As BRIVORIO.Controls.MultiItemDigitizeControl
    Friend WithEvents SplitterFaces As System.Windows.Forms.Splitter
    Friend WithEvents ExpandableGroupBoxStartVertix As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents SingleItemDigitizeControl1 As BRIVORIO.Controls.SingleItemDigitizeControl
    Friend WithEvents ComboBoxSmoothSurface As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSmoothSurface As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxStartEndContinuity As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ValidatedTextBoxMaxTangencyDeviation As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents LabelMaxTangency As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxEdgeSynchronization As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ExpandableGroupBoxBorderPointsToConnect As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents MultiItemDigitizeBorderPoints As BRIVORIO.Controls.MultiItemDigitizeControl
    Friend WithEvents Panelborderconnection As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxBorderConnection As System.Windows.Forms.ComboBox
    Friend WithEvents LabelBorderConnection As System.Windows.Forms.Label
    Friend WithEvents PanelSurfaceposition As System.Windows.Forms.Panel
    Friend WithEvents Labelsurfaceposition As System.Windows.Forms.Label
    Friend WithEvents PanelGridDivisions As System.Windows.Forms.Panel
    Friend WithEvents ValidatedTextBoxgriddivisions As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents Labelgriddivisions As System.Windows.Forms.Label
    Friend WithEvents ExpandableGroupBoxVertices2 As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents MultiItemDigitizeControlVertices2 As BRIVORIO.Controls.MultiItemDigitizeControl
    Friend WithEvents ExpandableGroupBoxFaces2 As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents MultiItemDigitizeControlsurface2 As BRIVORIO.Controls.MultiItemDigitizeControl
    Friend WithEvents MultiItemDigitizeControlFaces As BRIVORIO.Controls.MultiItemDigitizeControl
    Friend WithEvents Panelcornerconnection As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxCornerConnection As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Splittervertices As System.Windows.Forms.Splitter
    Friend WithEvents ValidatedTextBoxsurfaceposition As BRIVORIO.Controls.ValidatedTextBox

End Class
