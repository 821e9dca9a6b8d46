<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ToolpathAnalysisForm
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
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ToolpathAnalysisForm))
        Me.ButtonNext = New Infragistics.Win.Misc.UltraButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonPlay = New Infragistics.Win.Misc.UltraButton()
        Me.ButtonPrevious = New Infragistics.Win.Misc.UltraButton()
        Me.TrackBarPosition = New Infragistics.Win.UltraWinEditors.UltraTrackBar()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonPause = New Infragistics.Win.Misc.UltraButton()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ExpandableGroupBoxSettings = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.UltraPanel1 = New Infragistics.Win.Misc.UltraPanel()
        Me.CheckShowTool = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CheckShowHolder = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CheckTransparent = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.LabelX = New Infragistics.Win.Misc.UltraLabel()
        Me.LabelY = New Infragistics.Win.Misc.UltraLabel()
        Me.LabelZ = New Infragistics.Win.Misc.UltraLabel()
        Me.EditX = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.EditY = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.EditZ = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.LabelI = New Infragistics.Win.Misc.UltraLabel()
        Me.LabelJ = New Infragistics.Win.Misc.UltraLabel()
        Me.LabelK = New Infragistics.Win.Misc.UltraLabel()
        Me.EditI = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.EditJ = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.EditK = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.EditNormalLength = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.CheckTraceToolTip = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ColorTraceToolTip = New System.Windows.Forms.Button()
        Me.CheckShowToolAxis = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ColorToolAxis = New System.Windows.Forms.Button()
        Me.CheckTraceToolAxis = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ColorTraceToolAxis = New System.Windows.Forms.Button()
        Me.LabelToolAxisLength = New Infragistics.Win.Misc.UltraLabel()
        Me.EditToolAxisLength = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.CheckTraceContactPoint = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ColorTraceContactPoint = New System.Windows.Forms.Button()
        Me.CheckShowNormal = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.CheckTraceNormal = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.ColorTraceNormal = New System.Windows.Forms.Button()
        Me.ColorShowNormal = New System.Windows.Forms.Button()
        Me.LabelNormalLength = New Infragistics.Win.Misc.UltraLabel()
        Me.ExpandableGroupBoxExtender1 = New ExpandableGroupBoxExtender()
        CType(Me.TrackBarPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ExpandableGroupBoxSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandableGroupBoxSettings.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        Me.UltraPanel1.SuspendLayout()
        CType(Me.CheckShowTool, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckShowHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckTransparent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditJ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditNormalLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckTraceToolTip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckShowToolAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckTraceToolAxis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditToolAxisLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckTraceContactPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckShowNormal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckTraceNormal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonNext
        '
        Appearance2.Image = "PlayerNext.ico"
        resources.ApplyResources(Appearance2.FontData, "Appearance2.FontData")
        resources.ApplyResources(Appearance2, "Appearance2")
        Appearance2.ForceApplyResources = "FontData|"
        Me.ButtonNext.Appearance = Appearance2
        resources.ApplyResources(Me.ButtonNext, "ButtonNext")
        Me.ButtonNext.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.ButtonNext.ImageList = Me.ImageList1
        Me.ButtonNext.Name = "ButtonNext"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "PlayerPrevious.ico")
        Me.ImageList1.Images.SetKeyName(1, "PlayerPause.ico")
        Me.ImageList1.Images.SetKeyName(2, "PlayerPlay.ico")
        Me.ImageList1.Images.SetKeyName(3, "PlayerNext.ico")
        '
        'ButtonPlay
        '
        Appearance5.Image = "PlayerPlay.ico"
        resources.ApplyResources(Appearance5.FontData, "Appearance5.FontData")
        resources.ApplyResources(Appearance5, "Appearance5")
        Appearance5.ForceApplyResources = "FontData|"
        Me.ButtonPlay.Appearance = Appearance5
        resources.ApplyResources(Me.ButtonPlay, "ButtonPlay")
        Me.ButtonPlay.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.ButtonPlay.ImageList = Me.ImageList1
        Me.ButtonPlay.Name = "ButtonPlay"
        '
        'ButtonPrevious
        '
        Appearance19.Image = "PlayerPrevious.ico"
        resources.ApplyResources(Appearance19.FontData, "Appearance19.FontData")
        resources.ApplyResources(Appearance19, "Appearance19")
        Appearance19.ForceApplyResources = "FontData|"
        Me.ButtonPrevious.Appearance = Appearance19
        resources.ApplyResources(Me.ButtonPrevious, "ButtonPrevious")
        Me.ButtonPrevious.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.ButtonPrevious.ImageList = Me.ImageList1
        Me.ButtonPrevious.Name = "ButtonPrevious"
        '
        'TrackBarPosition
        '
        Appearance11.BackColor = System.Drawing.Color.Transparent
        Appearance11.BackColor2 = System.Drawing.Color.Transparent
        resources.ApplyResources(Appearance11.FontData, "Appearance11.FontData")
        resources.ApplyResources(Appearance11, "Appearance11")
        Appearance11.ForceApplyResources = "FontData|"
        Me.TrackBarPosition.Appearance = Appearance11
        Me.TrackBarPosition.BackColor = System.Drawing.Color.Transparent
        Me.TrackBarPosition.BackColorInternal = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TrackBarPosition, "TrackBarPosition")
        Me.TrackBarPosition.MinimumSize = New System.Drawing.Size(300, 0)
        Me.TrackBarPosition.Name = "TrackBarPosition"
        Me.TrackBarPosition.TickmarkSettingsMinor.Visible = Infragistics.Win.DefaultableBoolean.[False]
        Me.TrackBarPosition.TrackThickness = 6
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonClear, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonExit, 2, 0)
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ButtonClear
        '
        resources.ApplyResources(Me.ButtonClear, "ButtonClear")
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonExit
        '
        resources.ApplyResources(Me.ButtonExit, "ButtonExit")
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonPause)
        Me.Panel1.Controls.Add(Me.ButtonNext)
        Me.Panel1.Controls.Add(Me.ButtonPlay)
        Me.Panel1.Controls.Add(Me.TrackBarPosition)
        Me.Panel1.Controls.Add(Me.ButtonPrevious)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'ButtonPause
        '
        Appearance1.Image = "PlayerPause.ico"
        resources.ApplyResources(Appearance1.FontData, "Appearance1.FontData")
        resources.ApplyResources(Appearance1, "Appearance1")
        Appearance1.ForceApplyResources = "FontData|"
        Me.ButtonPause.Appearance = Appearance1
        resources.ApplyResources(Me.ButtonPause, "ButtonPause")
        Me.ButtonPause.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.ButtonPause.ImageList = Me.ImageList1
        Me.ButtonPause.Name = "ButtonPause"
        '
        'ExpandableGroupBoxSettings
        '
        Appearance3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        resources.ApplyResources(Appearance3.FontData, "Appearance3.FontData")
        resources.ApplyResources(Appearance3, "Appearance3")
        Appearance3.ForceApplyResources = "FontData|"
        Me.ExpandableGroupBoxSettings.Appearance = Appearance3
        Me.ExpandableGroupBoxSettings.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangular3D
        Me.ExpandableGroupBoxSettings.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Far
        Me.ExpandableGroupBoxSettings.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        resources.ApplyResources(Me.ExpandableGroupBoxSettings, "ExpandableGroupBoxSettings")
        Me.ExpandableGroupBoxSettings.ExpandedSize = New System.Drawing.Size(437, 202)
        Me.ExpandableGroupBoxSettings.ExpansionIndicator = Infragistics.Win.Misc.GroupBoxExpansionIndicator.CheckBox
        Me.ExpandableGroupBoxSettings.ExpansionIndicatorCollapsed = CType(resources.GetObject("ExpandableGroupBoxSettings.ExpansionIndicatorCollapsed"), System.Drawing.Image)
        Me.ExpandableGroupBoxSettings.ExpansionIndicatorExpanded = CType(resources.GetObject("ExpandableGroupBoxSettings.ExpansionIndicatorExpanded"), System.Drawing.Image)
        Me.ExpandableGroupBoxSettings.HeaderClickAction = Infragistics.Win.Misc.GroupBoxHeaderClickAction.ToggleExpansion
        Appearance4.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Appearance4.FontData, "Appearance4.FontData")
        resources.ApplyResources(Appearance4, "Appearance4")
        Appearance4.ForceApplyResources = "FontData|"
        Me.ExpandableGroupBoxSettings.HeaderHotTrackingAppearance = Appearance4
        Me.ExpandableGroupBoxExtender1.SetLook(Me.ExpandableGroupBoxSettings, True)
        Me.ExpandableGroupBoxSettings.MinimumSize = New System.Drawing.Size(100, 25)
        Me.ExpandableGroupBoxSettings.Name = "ExpandableGroupBoxSettings"
        Me.ExpandableGroupBoxSettings.ShowFocus = False
        Me.ExpandableGroupBoxSettings.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.UltraPanel1)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckShowTool)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckShowHolder)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckTransparent)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelX)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelY)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelZ)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditX)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditY)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditZ)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelI)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelJ)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelK)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditI)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditJ)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditK)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditNormalLength)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckTraceToolTip)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorTraceToolTip)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckShowToolAxis)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorToolAxis)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckTraceToolAxis)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorTraceToolAxis)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelToolAxisLength)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.EditToolAxisLength)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckTraceContactPoint)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorTraceContactPoint)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckShowNormal)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.CheckTraceNormal)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorTraceNormal)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.ColorShowNormal)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.LabelNormalLength)
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanel1, "UltraExpandableGroupBoxPanel1")
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        '
        'UltraPanel1
        '
        Appearance9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        resources.ApplyResources(Appearance9.FontData, "Appearance9.FontData")
        resources.ApplyResources(Appearance9, "Appearance9")
        Appearance9.ForceApplyResources = "FontData|"
        Me.UltraPanel1.Appearance = Appearance9
        resources.ApplyResources(Me.UltraPanel1, "UltraPanel1")
        Me.UltraPanel1.MaximumSize = New System.Drawing.Size(32000, 1)
        Me.UltraPanel1.MinimumSize = New System.Drawing.Size(0, 1)
        Me.UltraPanel1.Name = "UltraPanel1"
        '
        'CheckShowTool
        '
        resources.ApplyResources(Me.CheckShowTool, "CheckShowTool")
        Me.CheckShowTool.Name = "CheckShowTool"
        '
        'CheckShowHolder
        '
        resources.ApplyResources(Me.CheckShowHolder, "CheckShowHolder")
        Me.CheckShowHolder.Name = "CheckShowHolder"
        '
        'CheckTransparent
        '
        resources.ApplyResources(Me.CheckTransparent, "CheckTransparent")
        Me.CheckTransparent.Name = "CheckTransparent"
        '
        'LabelX
        '
        resources.ApplyResources(Me.LabelX, "LabelX")
        Me.LabelX.Name = "LabelX"
        '
        'LabelY
        '
        resources.ApplyResources(Me.LabelY, "LabelY")
        Me.LabelY.Name = "LabelY"
        '
        'LabelZ
        '
        resources.ApplyResources(Me.LabelZ, "LabelZ")
        Me.LabelZ.Name = "LabelZ"
        '
        'EditX
        '
        resources.ApplyResources(Me.EditX, "EditX")
        Me.EditX.Name = "EditX"
        Me.EditX.ReadOnly = True
        '
        'EditY
        '
        resources.ApplyResources(Me.EditY, "EditY")
        Me.EditY.Name = "EditY"
        Me.EditY.ReadOnly = True
        '
        'EditZ
        '
        resources.ApplyResources(Me.EditZ, "EditZ")
        Me.EditZ.Name = "EditZ"
        Me.EditZ.ReadOnly = True
        '
        'LabelI
        '
        resources.ApplyResources(Me.LabelI, "LabelI")
        Me.LabelI.Name = "LabelI"
        '
        'LabelJ
        '
        resources.ApplyResources(Me.LabelJ, "LabelJ")
        Me.LabelJ.Name = "LabelJ"
        '
        'LabelK
        '
        resources.ApplyResources(Me.LabelK, "LabelK")
        Me.LabelK.Name = "LabelK"
        '
        'EditI
        '
        resources.ApplyResources(Me.EditI, "EditI")
        Me.EditI.Name = "EditI"
        Me.EditI.ReadOnly = True
        '
        'EditJ
        '
        resources.ApplyResources(Me.EditJ, "EditJ")
        Me.EditJ.Name = "EditJ"
        Me.EditJ.ReadOnly = True
        '
        'EditK
        '
        resources.ApplyResources(Me.EditK, "EditK")
        Me.EditK.Name = "EditK"
        Me.EditK.ReadOnly = True
        '
        'EditNormalLength
        '
        resources.ApplyResources(Me.EditNormalLength, "EditNormalLength")
        Me.EditNormalLength.Name = "EditNormalLength"
        '
        'CheckTraceToolTip
        '
        resources.ApplyResources(Me.CheckTraceToolTip, "CheckTraceToolTip")
        Me.CheckTraceToolTip.Name = "CheckTraceToolTip"
        '
        'ColorTraceToolTip
        '
        resources.ApplyResources(Me.ColorTraceToolTip, "ColorTraceToolTip")
        Me.ColorTraceToolTip.Name = "ColorTraceToolTip"
        '
        'CheckShowToolAxis
        '
        resources.ApplyResources(Me.CheckShowToolAxis, "CheckShowToolAxis")
        Me.CheckShowToolAxis.Name = "CheckShowToolAxis"
        '
        'ColorToolAxis
        '
        resources.ApplyResources(Me.ColorToolAxis, "ColorToolAxis")
        Me.ColorToolAxis.Name = "ColorToolAxis"
        '
        'CheckTraceToolAxis
        '
        resources.ApplyResources(Me.CheckTraceToolAxis, "CheckTraceToolAxis")
        Me.CheckTraceToolAxis.Name = "CheckTraceToolAxis"
        '
        'ColorTraceToolAxis
        '
        resources.ApplyResources(Me.ColorTraceToolAxis, "ColorTraceToolAxis")
        Me.ColorTraceToolAxis.Name = "ColorTraceToolAxis"
        '
        'LabelToolAxisLength
        '
        resources.ApplyResources(Me.LabelToolAxisLength, "LabelToolAxisLength")
        Me.LabelToolAxisLength.Name = "LabelToolAxisLength"
        '
        'EditToolAxisLength
        '
        resources.ApplyResources(Me.EditToolAxisLength, "EditToolAxisLength")
        Me.EditToolAxisLength.Name = "EditToolAxisLength"
        '
        'CheckTraceContactPoint
        '
        resources.ApplyResources(Me.CheckTraceContactPoint, "CheckTraceContactPoint")
        Me.CheckTraceContactPoint.Name = "CheckTraceContactPoint"
        '
        'ColorTraceContactPoint
        '
        resources.ApplyResources(Me.ColorTraceContactPoint, "ColorTraceContactPoint")
        Me.ColorTraceContactPoint.Name = "ColorTraceContactPoint"
        '
        'CheckShowNormal
        '
        resources.ApplyResources(Me.CheckShowNormal, "CheckShowNormal")
        Me.CheckShowNormal.Name = "CheckShowNormal"
        '
        'CheckTraceNormal
        '
        resources.ApplyResources(Me.CheckTraceNormal, "CheckTraceNormal")
        Me.CheckTraceNormal.Name = "CheckTraceNormal"
        '
        'ColorTraceNormal
        '
        resources.ApplyResources(Me.ColorTraceNormal, "ColorTraceNormal")
        Me.ColorTraceNormal.Name = "ColorTraceNormal"
        '
        'ColorShowNormal
        '
        resources.ApplyResources(Me.ColorShowNormal, "ColorShowNormal")
        Me.ColorShowNormal.Name = "ColorShowNormal"
        '
        'LabelNormalLength
        '
        resources.ApplyResources(Me.LabelNormalLength, "LabelNormalLength")
        Me.LabelNormalLength.Name = "LabelNormalLength"
        '
        'ToolpathAnalysisForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ExpandableGroupBoxSettings)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ToolpathAnalysisForm"
        Me.ShowInTaskbar = False
        CType(Me.TrackBarPosition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ExpandableGroupBoxSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandableGroupBoxSettings.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.PerformLayout()
        Me.UltraPanel1.ResumeLayout(False)
        CType(Me.CheckShowTool, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckShowHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckTransparent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditJ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditNormalLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckTraceToolTip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckShowToolAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckTraceToolAxis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditToolAxisLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckTraceContactPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckShowNormal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckTraceNormal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelK As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents LabelZ As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents LabelJ As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents LabelY As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents LabelI As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents LabelX As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents EditK As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditZ As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditJ As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditI As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditY As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditX As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents CheckTransparent As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ExpandableGroupBoxSettings As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents EditNormalLength As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents EditToolAxisLength As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ColorShowNormal As System.Windows.Forms.Button
    Friend WithEvents ColorTraceNormal As System.Windows.Forms.Button
    Friend WithEvents ColorTraceToolAxis As System.Windows.Forms.Button
    Friend WithEvents ColorTraceContactPoint As System.Windows.Forms.Button
    Friend WithEvents ColorToolAxis As System.Windows.Forms.Button
    Friend WithEvents ColorTraceToolTip As System.Windows.Forms.Button
    Friend WithEvents LabelNormalLength As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents CheckShowNormal As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CheckTraceNormal As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CheckTraceContactPoint As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents LabelToolAxisLength As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents CheckTraceToolAxis As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CheckShowToolAxis As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CheckTraceToolTip As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ButtonPlay As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ButtonNext As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ButtonPrevious As Infragistics.Win.Misc.UltraButton
    Friend WithEvents TrackBarPosition As Infragistics.Win.UltraWinEditors.UltraTrackBar
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents CheckShowTool As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents CheckShowHolder As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents ExpandableGroupBoxExtender1 As ExpandableGroupBoxExtender
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonPause As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraPanel1 As Infragistics.Win.Misc.UltraPanel

End Class
