<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindReplace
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

    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents replaceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents closeButton As System.Windows.Forms.Button
    Friend WithEvents markAllButton As System.Windows.Forms.Button
    Friend WithEvents replaceAllButton As System.Windows.Forms.Button
    Friend WithEvents replaceButton As System.Windows.Forms.Button
    Friend WithEvents searchUpCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents matchWholeWordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents matchCaseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents findButton As System.Windows.Forms.Button
    Friend WithEvents findTextBox As System.Windows.Forms.TextBox
    Friend WithEvents searchInSelectionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents searchHiddenTextCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents findInsertButton As System.Windows.Forms.Button
    Friend WithEvents searchTypeDropDownList As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxSearchType As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents frmFindReplace_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmFindReplace_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFindReplace_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFindReplace_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFindReplace_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindReplace))
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ContextEdit")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectAll")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cut")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Paste")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SelectAll")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Undo")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ContextWildCard")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCZeroorMore")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnySingleChar")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAntSingleDigit")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnyoneCharInSet")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnyoneCharNotInSet")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ContextRegExp")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnySingleChar")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REZeroOrMore")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REBegLine")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReEndLine")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REWordBoundry")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REWhiteSpace")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RELineBreak")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnyOneCharInSet")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnyOneCharNotInSet")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReOr")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REEscapeSpecialChar")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnySingleChar")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REZeroOrMore")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REBegLine")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReEndLine")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REWordBoundry")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REWhiteSpace")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("RELineBreak")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnyOneCharInSet")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REAnyOneCharNotInSet")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ReOr")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("REEscapeSpecialChar")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCZeroorMore")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnySingleChar")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAntSingleDigit")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnyoneCharInSet")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("WCAnyoneCharNotInSet")
        Me.label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.replaceTextBox = New System.Windows.Forms.TextBox
        Me.closeButton = New System.Windows.Forms.Button
        Me.markAllButton = New System.Windows.Forms.Button
        Me.replaceAllButton = New System.Windows.Forms.Button
        Me.replaceButton = New System.Windows.Forms.Button
        Me.searchUpCheckBox = New System.Windows.Forms.CheckBox
        Me.matchWholeWordCheckBox = New System.Windows.Forms.CheckBox
        Me.matchCaseCheckBox = New System.Windows.Forms.CheckBox
        Me.findButton = New System.Windows.Forms.Button
        Me.findTextBox = New System.Windows.Forms.TextBox
        Me.searchInSelectionCheckBox = New System.Windows.Forms.CheckBox
        Me.searchHiddenTextCheckBox = New System.Windows.Forms.CheckBox
        Me.findInsertButton = New System.Windows.Forms.Button
        Me.searchTypeDropDownList = New System.Windows.Forms.ComboBox
        Me.CheckBoxSearchType = New System.Windows.Forms.CheckBox
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox
        Me.frmFindReplace_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmFindReplace_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFindReplace_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFindReplace_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.GroupBoxOptions.SuspendLayout()
        Me.frmFindReplace_Fill_Panel.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label2
        '
        resources.ApplyResources(Me.label2, "label2")
        Me.label2.Name = "label2"
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'replaceTextBox
        '
        Me.UltraToolbarsManager1.SetContextMenuUltra(Me.replaceTextBox, "ContextEdit")
        resources.ApplyResources(Me.replaceTextBox, "replaceTextBox")
        Me.replaceTextBox.Name = "replaceTextBox"
        '
        'closeButton
        '
        resources.ApplyResources(Me.closeButton, "closeButton")
        Me.closeButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.closeButton.Name = "closeButton"
        '
        'markAllButton
        '
        resources.ApplyResources(Me.markAllButton, "markAllButton")
        Me.markAllButton.Name = "markAllButton"
        '
        'replaceAllButton
        '
        resources.ApplyResources(Me.replaceAllButton, "replaceAllButton")
        Me.replaceAllButton.Name = "replaceAllButton"
        '
        'replaceButton
        '
        resources.ApplyResources(Me.replaceButton, "replaceButton")
        Me.replaceButton.Name = "replaceButton"
        '
        'searchUpCheckBox
        '
        resources.ApplyResources(Me.searchUpCheckBox, "searchUpCheckBox")
        Me.searchUpCheckBox.Name = "searchUpCheckBox"
        '
        'matchWholeWordCheckBox
        '
        resources.ApplyResources(Me.matchWholeWordCheckBox, "matchWholeWordCheckBox")
        Me.matchWholeWordCheckBox.Name = "matchWholeWordCheckBox"
        '
        'matchCaseCheckBox
        '
        resources.ApplyResources(Me.matchCaseCheckBox, "matchCaseCheckBox")
        Me.matchCaseCheckBox.Name = "matchCaseCheckBox"
        '
        'findButton
        '
        resources.ApplyResources(Me.findButton, "findButton")
        Me.findButton.Name = "findButton"
        '
        'findTextBox
        '
        Me.UltraToolbarsManager1.SetContextMenuUltra(Me.findTextBox, "ContextEdit")
        resources.ApplyResources(Me.findTextBox, "findTextBox")
        Me.findTextBox.Name = "findTextBox"
        '
        'searchInSelectionCheckBox
        '
        resources.ApplyResources(Me.searchInSelectionCheckBox, "searchInSelectionCheckBox")
        Me.searchInSelectionCheckBox.Name = "searchInSelectionCheckBox"
        '
        'searchHiddenTextCheckBox
        '
        resources.ApplyResources(Me.searchHiddenTextCheckBox, "searchHiddenTextCheckBox")
        Me.searchHiddenTextCheckBox.Checked = True
        Me.searchHiddenTextCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.searchHiddenTextCheckBox.Name = "searchHiddenTextCheckBox"
        '
        'findInsertButton
        '
        resources.ApplyResources(Me.findInsertButton, "findInsertButton")
        Me.findInsertButton.Name = "findInsertButton"
        '
        'searchTypeDropDownList
        '
        Me.searchTypeDropDownList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.searchTypeDropDownList, "searchTypeDropDownList")
        Me.searchTypeDropDownList.Name = "searchTypeDropDownList"
        '
        'CheckBoxSearchType
        '
        resources.ApplyResources(Me.CheckBoxSearchType, "CheckBoxSearchType")
        Me.CheckBoxSearchType.Name = "CheckBoxSearchType"
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.Controls.Add(Me.searchInSelectionCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.searchHiddenTextCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.CheckBoxSearchType)
        Me.GroupBoxOptions.Controls.Add(Me.searchTypeDropDownList)
        Me.GroupBoxOptions.Controls.Add(Me.searchUpCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.matchWholeWordCheckBox)
        Me.GroupBoxOptions.Controls.Add(Me.matchCaseCheckBox)
        resources.ApplyResources(Me.GroupBoxOptions, "GroupBoxOptions")
        Me.GroupBoxOptions.Name = "GroupBoxOptions"
        Me.GroupBoxOptions.TabStop = False
        '
        'frmFindReplace_Fill_Panel
        '
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.GroupBoxOptions)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.findInsertButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.label2)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.label1)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.replaceTextBox)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.closeButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.markAllButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.replaceAllButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.replaceButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.findButton)
        Me.frmFindReplace_Fill_Panel.Controls.Add(Me.findTextBox)
        Me.frmFindReplace_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.frmFindReplace_Fill_Panel, "frmFindReplace_Fill_Panel")
        Me.frmFindReplace_Fill_Panel.Name = "frmFindReplace_Fill_Panel"
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        PopupMenuTool1.SharedProps.Caption = resources.GetString("resource.Caption")
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool8, ButtonTool11, ButtonTool14, ButtonTool6, ButtonTool7})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool2.SharedProps.Caption = resources.GetString("resource.Caption1")
        ButtonTool2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedProps.Caption = resources.GetString("resource.Caption2")
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool12.SharedProps.Caption = resources.GetString("resource.Caption3")
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        ButtonTool4.SharedProps.Caption = resources.GetString("resource.Caption4")
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool3.SharedProps.Caption = resources.GetString("resource.Caption5")
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = resources.GetString("resource.Caption6")
        ButtonTool13.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Del
        PopupMenuTool2.SharedProps.Caption = resources.GetString("resource.Caption7")
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19})
        PopupMenuTool3.SharedProps.Caption = resources.GetString("resource.Caption8")
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30})
        ButtonTool31.SharedProps.Caption = resources.GetString("resource.Caption9")
        ButtonTool32.SharedProps.Caption = resources.GetString("resource.Caption10")
        ButtonTool33.SharedProps.Caption = resources.GetString("resource.Caption11")
        ButtonTool34.SharedProps.Caption = resources.GetString("resource.Caption12")
        ButtonTool35.SharedProps.Caption = resources.GetString("resource.Caption13")
        ButtonTool36.SharedProps.Caption = resources.GetString("resource.Caption14")
        ButtonTool37.SharedProps.Caption = resources.GetString("resource.Caption15")
        ButtonTool38.SharedProps.Caption = resources.GetString("resource.Caption16")
        ButtonTool39.SharedProps.Caption = resources.GetString("resource.Caption17")
        ButtonTool40.SharedProps.Caption = resources.GetString("resource.Caption18")
        ButtonTool41.SharedProps.Caption = resources.GetString("resource.Caption19")
        ButtonTool42.SharedProps.Caption = resources.GetString("resource.Caption20")
        ButtonTool43.SharedProps.Caption = resources.GetString("resource.Caption21")
        ButtonTool44.SharedProps.Caption = resources.GetString("resource.Caption22")
        ButtonTool45.SharedProps.Caption = resources.GetString("resource.Caption23")
        ButtonTool46.SharedProps.Caption = resources.GetString("resource.Caption24")
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool2, ButtonTool9, ButtonTool12, ButtonTool4, ButtonTool3, ButtonTool13, PopupMenuTool2, PopupMenuTool3, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46})
        '
        '_frmFindReplace_Toolbars_Dock_Area_Left
        '
        Me._frmFindReplace_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFindReplace_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmFindReplace_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmFindReplace_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmFindReplace_Toolbars_Dock_Area_Left, "_frmFindReplace_Toolbars_Dock_Area_Left")
        Me._frmFindReplace_Toolbars_Dock_Area_Left.Name = "_frmFindReplace_Toolbars_Dock_Area_Left"
        Me._frmFindReplace_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmFindReplace_Toolbars_Dock_Area_Right
        '
        Me._frmFindReplace_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFindReplace_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmFindReplace_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmFindReplace_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmFindReplace_Toolbars_Dock_Area_Right, "_frmFindReplace_Toolbars_Dock_Area_Right")
        Me._frmFindReplace_Toolbars_Dock_Area_Right.Name = "_frmFindReplace_Toolbars_Dock_Area_Right"
        Me._frmFindReplace_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmFindReplace_Toolbars_Dock_Area_Top
        '
        Me._frmFindReplace_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFindReplace_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmFindReplace_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmFindReplace_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmFindReplace_Toolbars_Dock_Area_Top, "_frmFindReplace_Toolbars_Dock_Area_Top")
        Me._frmFindReplace_Toolbars_Dock_Area_Top.Name = "_frmFindReplace_Toolbars_Dock_Area_Top"
        Me._frmFindReplace_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmFindReplace_Toolbars_Dock_Area_Bottom
        '
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me._frmFindReplace_Toolbars_Dock_Area_Bottom, "_frmFindReplace_Toolbars_Dock_Area_Bottom")
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.Name = "_frmFindReplace_Toolbars_Dock_Area_Bottom"
        Me._frmFindReplace_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'frmFindReplace
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.frmFindReplace_Fill_Panel)
        Me.Controls.Add(Me._frmFindReplace_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmFindReplace_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmFindReplace_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmFindReplace_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindReplace"
        Me.ShowInTaskbar = False
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.GroupBoxOptions.PerformLayout()
        Me.frmFindReplace_Fill_Panel.ResumeLayout(False)
        Me.frmFindReplace_Fill_Panel.PerformLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
