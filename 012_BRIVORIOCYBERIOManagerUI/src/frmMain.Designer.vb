<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItemFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTools = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCalculator = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAlwaysOnTop = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemView = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStatusBar = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExplorerBar = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTabbedView = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCuttingTools = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemDefaultTechnology = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemPartsFeatures = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemProcessTechnology = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedsFeeds = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSecurityManager = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSettingsManager = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemCloseAllWindows = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTileHorizontal = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemTileVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCascade = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemArrangeIcons = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemContents = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.UltraTabbedMdiManager1 = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraExplorerBar1
        '
        resources.ApplyResources(Me.UltraExplorerBar1, "UltraExplorerBar1")
        UltraExplorerBarItem1.Checked = True
        UltraExplorerBarItem1.Key = "cuttingtools"
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        resources.ApplyResources(Appearance1.FontData, "Appearance1.FontData")
        resources.ApplyResources(Appearance1, "Appearance1")
        Appearance1.ForceApplyResources = "FontData|"
        UltraExplorerBarItem1.Settings.AppearancesSmall.Appearance = Appearance1
        resources.ApplyResources(UltraExplorerBarItem1, "UltraExplorerBarItem1")
        UltraExplorerBarItem2.Key = "defaulttechnology"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        resources.ApplyResources(Appearance2.FontData, "Appearance2.FontData")
        resources.ApplyResources(Appearance2, "Appearance2")
        Appearance2.ForceApplyResources = "FontData|"
        UltraExplorerBarItem2.Settings.AppearancesSmall.Appearance = Appearance2
        resources.ApplyResources(UltraExplorerBarItem2, "UltraExplorerBarItem2")
        UltraExplorerBarItem3.Key = "processtechnology"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        resources.ApplyResources(Appearance3.FontData, "Appearance3.FontData")
        resources.ApplyResources(Appearance3, "Appearance3")
        Appearance3.ForceApplyResources = "FontData|"
        UltraExplorerBarItem3.Settings.AppearancesSmall.Appearance = Appearance3
        resources.ApplyResources(UltraExplorerBarItem3, "UltraExplorerBarItem3")
        UltraExplorerBarItem4.Key = "speedsfeeds"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        resources.ApplyResources(Appearance4.FontData, "Appearance4.FontData")
        resources.ApplyResources(Appearance4, "Appearance4")
        Appearance4.ForceApplyResources = "FontData|"
        UltraExplorerBarItem4.Settings.AppearancesSmall.Appearance = Appearance4
        resources.ApplyResources(UltraExplorerBarItem4, "UltraExplorerBarItem4")
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3, UltraExplorerBarItem4})
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        resources.ApplyResources(Appearance5.FontData, "Appearance5.FontData")
        resources.ApplyResources(Appearance5, "Appearance5")
        Appearance5.ForceApplyResources = "FontData|"
        UltraExplorerBarGroup1.ItemSettings.AppearancesSmall.Appearance = Appearance5
        resources.ApplyResources(UltraExplorerBarGroup1, "UltraExplorerBarGroup1")
        UltraExplorerBarItem5.Key = "securitymanager"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        resources.ApplyResources(Appearance6.FontData, "Appearance6.FontData")
        resources.ApplyResources(Appearance6, "Appearance6")
        Appearance6.ForceApplyResources = "FontData|"
        UltraExplorerBarItem5.Settings.AppearancesSmall.Appearance = Appearance6
        resources.ApplyResources(UltraExplorerBarItem5, "UltraExplorerBarItem5")
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem5})
        resources.ApplyResources(UltraExplorerBarGroup2, "UltraExplorerBarGroup2")
        UltraExplorerBarItem6.Key = "settingsmanager"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        resources.ApplyResources(Appearance7.FontData, "Appearance7.FontData")
        resources.ApplyResources(Appearance7, "Appearance7")
        Appearance7.ForceApplyResources = "FontData|"
        UltraExplorerBarItem6.Settings.AppearancesSmall.Appearance = Appearance7
        resources.ApplyResources(UltraExplorerBarItem6, "UltraExplorerBarItem6")
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem6})
        resources.ApplyResources(UltraExplorerBarGroup3, "UltraExplorerBarGroup3")
        UltraExplorerBarItem7.Key = "importexport"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        resources.ApplyResources(Appearance8.FontData, "Appearance8.FontData")
        resources.ApplyResources(Appearance8, "Appearance8")
        Appearance8.ForceApplyResources = "FontData|"
        UltraExplorerBarItem7.Settings.AppearancesSmall.Appearance = Appearance8
        resources.ApplyResources(UltraExplorerBarItem7, "UltraExplorerBarItem7")
        UltraExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem7})
        resources.ApplyResources(UltraExplorerBarGroup4, "UltraExplorerBarGroup4")
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4})
        Me.UltraExplorerBar1.GroupSettings.AllowDrag = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraExplorerBar1.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraExplorerBar1.GroupSettings.AllowItemDrop = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraExplorerBar1.GroupSettings.AllowItemUncheck = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraExplorerBar1.GroupSettings.NavigationAllowHide = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraExplorerBar1.GroupSettings.ShowToolTips = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraExplorerBar1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.Office2003
        Me.UltraExplorerBar1.MinimumSize = New System.Drawing.Size(190, 0)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.NavigationAllowGroupReorder = False
        Me.UltraExplorerBar1.ShowDefaultContextMenu = False
        Me.UltraExplorerBar1.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2007
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.Spring = True
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.MarqueeAnimationSpeed = 20
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        resources.ApplyResources(Me.ToolStripProgressBar1, "ToolStripProgressBar1")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFile, Me.MenuItemTools, Me.MenuItemView, Me.MenuItemWindow, Me.MenuItemHelp})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'MenuItemFile
        '
        Me.MenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemExit})
        Me.MenuItemFile.Name = "MenuItemFile"
        resources.ApplyResources(Me.MenuItemFile, "MenuItemFile")
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Name = "MenuItemExit"
        resources.ApplyResources(Me.MenuItemExit, "MenuItemExit")
        '
        'MenuItemTools
        '
        Me.MenuItemTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCalculator, Me.MenuItemAlwaysOnTop})
        Me.MenuItemTools.Name = "MenuItemTools"
        resources.ApplyResources(Me.MenuItemTools, "MenuItemTools")
        '
        'MenuItemCalculator
        '
        resources.ApplyResources(Me.MenuItemCalculator, "MenuItemCalculator")
        Me.MenuItemCalculator.Name = "MenuItemCalculator"
        '
        'MenuItemAlwaysOnTop
        '
        Me.MenuItemAlwaysOnTop.Name = "MenuItemAlwaysOnTop"
        resources.ApplyResources(Me.MenuItemAlwaysOnTop, "MenuItemAlwaysOnTop")
        '
        'MenuItemView
        '
        Me.MenuItemView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStatusBar, Me.MenuItemExplorerBar, Me.MenuItemTabbedView})
        Me.MenuItemView.Name = "MenuItemView"
        resources.ApplyResources(Me.MenuItemView, "MenuItemView")
        '
        'MenuItemStatusBar
        '
        resources.ApplyResources(Me.MenuItemStatusBar, "MenuItemStatusBar")
        Me.MenuItemStatusBar.Name = "MenuItemStatusBar"
        '
        'MenuItemExplorerBar
        '
        resources.ApplyResources(Me.MenuItemExplorerBar, "MenuItemExplorerBar")
        Me.MenuItemExplorerBar.Name = "MenuItemExplorerBar"
        '
        'MenuItemTabbedView
        '
        resources.ApplyResources(Me.MenuItemTabbedView, "MenuItemTabbedView")
        Me.MenuItemTabbedView.Name = "MenuItemTabbedView"
        '
        'MenuItemWindow
        '
        Me.MenuItemWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCuttingTools, Me.MenuItemDefaultTechnology, Me.MenuItemPartsFeatures, Me.MenuItemProcessTechnology, Me.MenuItemSpeedsFeeds, Me.MenuItemSeperator1, Me.MenuItemSecurityManager, Me.MenuItemSeperator2, Me.MenuItemSettingsManager, Me.MenuItemSeperator3, Me.MenuItemCloseAllWindows, Me.MenuItemTileHorizontal, Me.MenuItemTileVertical, Me.MenuItemCascade, Me.MenuItemArrangeIcons})
        Me.MenuItemWindow.Name = "MenuItemWindow"
        resources.ApplyResources(Me.MenuItemWindow, "MenuItemWindow")
        '
        'MenuItemCuttingTools
        '
        resources.ApplyResources(Me.MenuItemCuttingTools, "MenuItemCuttingTools")
        Me.MenuItemCuttingTools.Name = "MenuItemCuttingTools"
        Me.MenuItemCuttingTools.Tag = "cuttingtools"
        '
        'MenuItemDefaultTechnology
        '
        resources.ApplyResources(Me.MenuItemDefaultTechnology, "MenuItemDefaultTechnology")
        Me.MenuItemDefaultTechnology.Name = "MenuItemDefaultTechnology"
        Me.MenuItemDefaultTechnology.Tag = "defaulttechnology"
        '
        'MenuItemPartsFeatures
        '
        resources.ApplyResources(Me.MenuItemPartsFeatures, "MenuItemPartsFeatures")
        Me.MenuItemPartsFeatures.Name = "MenuItemPartsFeatures"
        Me.MenuItemPartsFeatures.Tag = "partsfeatures"
        '
        'MenuItemProcessTechnology
        '
        resources.ApplyResources(Me.MenuItemProcessTechnology, "MenuItemProcessTechnology")
        Me.MenuItemProcessTechnology.Name = "MenuItemProcessTechnology"
        Me.MenuItemProcessTechnology.Tag = "processtechnology"
        '
        'MenuItemSpeedsFeeds
        '
        resources.ApplyResources(Me.MenuItemSpeedsFeeds, "MenuItemSpeedsFeeds")
        Me.MenuItemSpeedsFeeds.Name = "MenuItemSpeedsFeeds"
        Me.MenuItemSpeedsFeeds.Tag = "speedsfeeds"
        '
        'MenuItemSeperator1
        '
        Me.MenuItemSeperator1.Name = "MenuItemSeperator1"
        resources.ApplyResources(Me.MenuItemSeperator1, "MenuItemSeperator1")
        '
        'MenuItemSecurityManager
        '
        resources.ApplyResources(Me.MenuItemSecurityManager, "MenuItemSecurityManager")
        Me.MenuItemSecurityManager.Name = "MenuItemSecurityManager"
        Me.MenuItemSecurityManager.Tag = "securitymanager"
        '
        'MenuItemSeperator2
        '
        Me.MenuItemSeperator2.Name = "MenuItemSeperator2"
        resources.ApplyResources(Me.MenuItemSeperator2, "MenuItemSeperator2")
        '
        'MenuItemSettingsManager
        '
        resources.ApplyResources(Me.MenuItemSettingsManager, "MenuItemSettingsManager")
        Me.MenuItemSettingsManager.Name = "MenuItemSettingsManager"
        Me.MenuItemSettingsManager.Tag = "settingsmanager"
        '
        'MenuItemSeperator3
        '
        Me.MenuItemSeperator3.Name = "MenuItemSeperator3"
        resources.ApplyResources(Me.MenuItemSeperator3, "MenuItemSeperator3")
        '
        'MenuItemCloseAllWindows
        '
        resources.ApplyResources(Me.MenuItemCloseAllWindows, "MenuItemCloseAllWindows")
        Me.MenuItemCloseAllWindows.Name = "MenuItemCloseAllWindows"
        '
        'MenuItemTileHorizontal
        '
        resources.ApplyResources(Me.MenuItemTileHorizontal, "MenuItemTileHorizontal")
        Me.MenuItemTileHorizontal.Name = "MenuItemTileHorizontal"
        '
        'MenuItemTileVertical
        '
        resources.ApplyResources(Me.MenuItemTileVertical, "MenuItemTileVertical")
        Me.MenuItemTileVertical.Name = "MenuItemTileVertical"
        '
        'MenuItemCascade
        '
        resources.ApplyResources(Me.MenuItemCascade, "MenuItemCascade")
        Me.MenuItemCascade.Name = "MenuItemCascade"
        '
        'MenuItemArrangeIcons
        '
        Me.MenuItemArrangeIcons.Name = "MenuItemArrangeIcons"
        resources.ApplyResources(Me.MenuItemArrangeIcons, "MenuItemArrangeIcons")
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemContents, Me.MenuItemIndex, Me.MenuItemSearch})
        Me.MenuItemHelp.Name = "MenuItemHelp"
        resources.ApplyResources(Me.MenuItemHelp, "MenuItemHelp")
        '
        'MenuItemContents
        '
        resources.ApplyResources(Me.MenuItemContents, "MenuItemContents")
        Me.MenuItemContents.Name = "MenuItemContents"
        '
        'MenuItemIndex
        '
        resources.ApplyResources(Me.MenuItemIndex, "MenuItemIndex")
        Me.MenuItemIndex.Name = "MenuItemIndex"
        '
        'MenuItemSearch
        '
        resources.ApplyResources(Me.MenuItemSearch, "MenuItemSearch")
        Me.MenuItemSearch.Name = "MenuItemSearch"
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'UltraTabbedMdiManager1
        '
        Me.UltraTabbedMdiManager1.MdiParent = Me
        Me.UltraTabbedMdiManager1.TabSettings.DisplayFormIcon = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabbedMdiManager1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabbedMdiManager1.ViewStyle = Infragistics.Win.UltraWinTabbedMdi.ViewStyle.Office2007
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.UltraExplorerBar1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItemWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCuttingTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDefaultTechnology As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPartsFeatures As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemProcessTechnology As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedsFeeds As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSecurityManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSettingsManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemExplorerBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UltraTabbedMdiManager1 As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents MenuItemTabbedView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemCloseAllWindows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTileHorizontal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTileVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCascade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemArrangeIcons As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCalculator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAlwaysOnTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
End Class
