Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Partial Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ESPRIT.NCEdit.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

#Region "Localizable Resources"


        Friend ReadOnly Property AboutESPRITNCEdit() As String
            Get
                Return ResourceManager.GetString("AboutESPRITNCEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AcceptTabs() As String
            Get
                Return ResourceManager.GetString("AcceptTabs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AcceptTabs1() As String
            Get
                Return ResourceManager.GetString("AcceptTabs1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleDescription_Preview() As String
            Get
                Return ResourceManager.GetString("AccessibleDescription_Preview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleDescription_RibbonPagerButtonLeft() As String
            Get
                Return ResourceManager.GetString("AccessibleDescription_RibbonPagerButtonLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleDescription_RibbonPagerButtonRight() As String
            Get
                Return ResourceManager.GetString("AccessibleDescription_RibbonPagerButtonRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleDescription_StatusBar() As String
            Get
                Return ResourceManager.GetString("AccessibleDescription_StatusBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleDescription_Thumbnail() As String
            Get
                Return ResourceManager.GetString("AccessibleDescription_Thumbnail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_ApplicationMenu() As String
            Get
                Return ResourceManager.GetString("AccessibleName_ApplicationMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_ApplicationMenuButton() As String
            Get
                Return ResourceManager.GetString("AccessibleName_ApplicationMenuButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_ApplicationMenuFooterToolbar() As String
            Get
                Return ResourceManager.GetString("AccessibleName_ApplicationMenuFooterToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_ApplicationMenuLeftArea() As String
            Get
                Return ResourceManager.GetString("AccessibleName_ApplicationMenuLeftArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_ApplicationMenuRightArea() As String
            Get
                Return ResourceManager.GetString("AccessibleName_ApplicationMenuRightArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DialogBoxLauncher() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DialogBoxLauncher", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DockBottom() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DockBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DockBottom1() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DockBottom1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DockLeft() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DockLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DockRight() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DockRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_DockTop() As String
            Get
                Return ResourceManager.GetString("AccessibleName_DockTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_NavigationToolbarBackButton() As String
            Get
                Return ResourceManager.GetString("AccessibleName_NavigationToolbarBackButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_NavigationToolbarForwardButton() As String
            Get
                Return ResourceManager.GetString("AccessibleName_NavigationToolbarForwardButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_NavigationToolbarRecentHistoryButton() As String
            Get
                Return ResourceManager.GetString("AccessibleName_NavigationToolbarRecentHistoryButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_Preview() As String
            Get
                Return ResourceManager.GetString("AccessibleName_Preview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_QatQuickCustomizeTool() As String
            Get
                Return ResourceManager.GetString("AccessibleName_QatQuickCustomizeTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_QuickAccessToolbar() As String
            Get
                Return ResourceManager.GetString("AccessibleName_QuickAccessToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_Ribbon() As String
            Get
                Return ResourceManager.GetString("AccessibleName_Ribbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaption() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaptionButtonClose() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaptionButtonClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaptionButtonMaximize() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaptionButtonMaximize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaptionButtonMinimize() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaptionButtonMinimize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaptionButtonRestoreDown() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaptionButtonRestoreDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonCaptionButtonRestoreUp() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonCaptionButtonRestoreUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonGroupArea() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonGroupArea", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property AccessibleName_RibbonPagerButtonLeft() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonPagerButtonLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonPagerButtonRight() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonPagerButtonRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_RibbonTabItemToolbar() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonTabItemToolbar", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property AccessibleName_RibbonTabs() As String
            Get
                Return ResourceManager.GetString("AccessibleName_RibbonTabs", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property AccessibleName_StatusBar() As String
            Get
                Return ResourceManager.GetString("AccessibleName_StatusBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_Thumbnail() As String
            Get
                Return ResourceManager.GetString("AccessibleName_Thumbnail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AccessibleName_Toolbar() As String
            Get
                Return ResourceManager.GetString("AccessibleName_Toolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddGalleryToQuickAccessToolbar() As String
            Get
                Return ResourceManager.GetString("AddGalleryToQuickAccessToolbar", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property AddGroupDlg_AllItems() As String
            Get
                Return ResourceManager.GetString("AddGroupDlg_AllItems", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property AddGroupDlg_AllUnassignedItems() As String
            Get
                Return ResourceManager.GetString("AddGroupDlg_AllUnassignedItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddGroupDlg_NoItems() As String
            Get
                Return ResourceManager.GetString("AddGroupDlg_NoItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddGroupDlg_Note() As String
            Get
                Return ResourceManager.GetString("AddGroupDlg_Note", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddGroupDlg_SelectItemsCaption() As String
            Get
                Return ResourceManager.GetString("AddGroupDlg_SelectItemsCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddRemoveButtons() As String
            Get
                Return ResourceManager.GetString("AddRemoveButtons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddRibbonGroupButtonCaption() As String
            Get
                Return ResourceManager.GetString("AddRibbonGroupButtonCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AddToQuickAccessToolbar() As String
            Get
                Return ResourceManager.GetString("AddToQuickAccessToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AdvancedPopUpMenu() As String
            Get
                Return ResourceManager.GetString("AdvancedPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllowDropErrorMessage() As String
            Get
                Return ResourceManager.GetString("AllowDropErrorMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AllowDropErrorMessageTitle() As String
            Get
                Return ResourceManager.GetString("AllowDropErrorMessageTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationMenuArea_MaxWidthCannotBeNegative() As String
            Get
                Return ResourceManager.GetString("ApplicationMenuArea_MaxWidthCannotBeNegative", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationMenuArea_MinWidthCannotBeNegative() As String
            Get
                Return ResourceManager.GetString("ApplicationMenuArea_MinWidthCannotBeNegative", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationMenuDefaultKeyTip() As String
            Get
                Return ResourceManager.GetString("ApplicationMenuDefaultKeyTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ApplicationName() As String
            Get
                Return ResourceManager.GetString("ApplicationName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArrangeIcons() As String
            Get
                Return ResourceManager.GetString("ArrangeIcons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BackupFile() As String
            Get
                Return ResourceManager.GetString("BackupFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BookMarksPopUpMenu() As String
            Get
                Return ResourceManager.GetString("BookMarksPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BringIntoViewItemNotInPreview() As String
            Get
                Return ResourceManager.GetString("BringIntoViewItemNotInPreview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Calculator() As String
            Get
                Return ResourceManager.GetString("Calculator", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotAddPopupRibbonGroupToQat() As String
            Get
                Return ResourceManager.GetString("CannotAddPopupRibbonGroupToQat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotChangeAutoThresholdWhenCompatibilityIsEnabled() As String
            Get
                Return ResourceManager.GetString("CannotChangeAutoThresholdWhenCompatibilityIsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CannotEnableCompatibilityWhenNotOnTopLevelForm() As String
            Get
                Return ResourceManager.GetString("CannotEnableCompatibilityWhenNotOnTopLevelForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CantAddExternalToolbar() As String
            Get
                Return ResourceManager.GetString("CantAddExternalToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CantBringIntoViewIfDropDownClosed() As String
            Get
                Return ResourceManager.GetString("CantBringIntoViewIfDropDownClosed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CantBringIntoViewIfPreviewHidden() As String
            Get
                Return ResourceManager.GetString("CantBringIntoViewIfPreviewHidden", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Capitalize() As String
            Get
                Return ResourceManager.GetString("Capitalize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cascade() As String
            Get
                Return ResourceManager.GetString("Cascade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeChangeStyleWhenCompatibilityIsEnabled() As String
            Get
                Return ResourceManager.GetString("ChangeChangeStyleWhenCompatibilityIsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeHideAppMenuWhenCompatibilityIsEnabled() As String
            Get
                Return ResourceManager.GetString("ChangeHideAppMenuWhenCompatibilityIsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeHideQatWhenCompatibilityIsEnabled() As String
            Get
                Return ResourceManager.GetString("ChangeHideQatWhenCompatibilityIsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ChangeUseCustomizeWhenCompatibilityIsEnabled() As String
            Get
                Return ResourceManager.GetString("ChangeUseCustomizeWhenCompatibilityIsEnabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CloseAll() As String
            Get
                Return ResourceManager.GetString("CloseAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CollapseToDefinitions() As String
            Get
                Return ResourceManager.GetString("CollapseToDefinitions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ColumnSpanMustBePositive() As String
            Get
                Return ResourceManager.GetString("ColumnSpanMustBePositive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_AutoComplete_Desc() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_AutoComplete_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_AutoComplete_Text() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_AutoComplete_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_DropDownListAlignment_Desc() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_DropDownListAlignment_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_DropDownListAlignment_Text() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_DropDownListAlignment_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_DropDownStyle_Desc() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_DropDownStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_DropDownStyle_Text() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_DropDownStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_SortStyle_Desc() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_SortStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_SortStyle_Text() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_SortStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_ValueListItems_Desc() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_ValueListItems_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_P_ValueListItems_Text() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_P_ValueListItems_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ComboBoxToolActionList_ValueList_Header() As String
            Get
                Return ResourceManager.GetString("ComboBoxToolActionList_ValueList_Header", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommentSelection() As String
            Get
                Return ResourceManager.GetString("CommentSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CompileESPRITPostFile() As String
            Get
                Return ResourceManager.GetString("CompileESPRITPostFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Contents() As String
            Get
                Return ResourceManager.GetString("Contents", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContextMenuAutoHide() As String
            Get
                Return ResourceManager.GetString("ContextMenuAutoHide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContextMenuDockable() As String
            Get
                Return ResourceManager.GetString("ContextMenuDockable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContextMenuFloating() As String
            Get
                Return ResourceManager.GetString("ContextMenuFloating", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContextMenuHide() As String
            Get
                Return ResourceManager.GetString("ContextMenuHide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ContextualTabGroupKeyReserved() As String
            Get
                Return ResourceManager.GetString("ContextualTabGroupKeyReserved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_CanSetWidth_Desc() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_CanSetWidth_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_CanSetWidth_Text() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_CanSetWidth_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_Control_Desc() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_Control_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_Control_Text() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_Control_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_VerticalDisplayStyle_Desc() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_VerticalDisplayStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlContainerToolActionList_P_VerticalDisplayStyle_Text() As String
            Get
                Return ResourceManager.GetString("ControlContainerToolActionList_P_VerticalDisplayStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlNotSet() As String
            Get
                Return ResourceManager.GetString("ControlNotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ControlPanePropertyTabName() As String
            Get
                Return ResourceManager.GetString("ControlPanePropertyTabName", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property ConversionsPopUpMenu() As String
            Get
                Return ResourceManager.GetString("ConversionsPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_Cancel() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_CurrentToolType() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_CurrentToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_IndexColumn() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_IndexColumn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_NewToolType() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_NewToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_NotVisibleOnMenus() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_NotVisibleOnMenus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_NotVisibleOnRibbonGroup() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_NotVisibleOnRibbonGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_NotVisibleOnToolbars() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_NotVisibleOnToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_NotVisibleOnVertToolbars() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_NotVisibleOnVertToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_OK() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_OwnerColumn() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_OwnerColumn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_OwnerDescriptionMenu() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_OwnerDescriptionMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_OwnerDescriptionOther() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_OwnerDescriptionOther", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_OwnerDescriptionToolbar() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_OwnerDescriptionToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_Title() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_ToolInstances() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_ToolInstances", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ConvertToolDlg_ToolKey() As String
            Get
                Return ResourceManager.GetString("ConvertToolDlg_ToolKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyAppend() As String
            Get
                Return ResourceManager.GetString("CopyAppend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CopyPath() As String
            Get
                Return ResourceManager.GetString("CopyPath", resourceCulture)
            End Get
        End Property


        Friend ReadOnly Property CreateFillPanelMessageTextForControls() As String
            Get
                Return ResourceManager.GetString("CreateFillPanelMessageTextForControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateFillPanelMessageTextForForms() As String
            Get
                Return ResourceManager.GetString("CreateFillPanelMessageTextForForms", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateFillPanelMessageTitle() As String
            Get
                Return ResourceManager.GetString("CreateFillPanelMessageTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CurrentLineMarker() As String
            Get
                Return ResourceManager.GetString("CurrentLineMarker", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CurrentLineMarker1() As String
            Get
                Return ResourceManager.GetString("CurrentLineMarker1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarCancel() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarLocation() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarLocation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarTBName() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarTBName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarTBName1() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarTBName1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarTBOK() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarTBOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarTBType() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarTBType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgNewToolBarUTB() As String
            Get
                Return ResourceManager.GetString("CustomDlgNewToolBarUTB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgRenameToolBar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomDlgRenameToolBar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgRenameToolBarTBName() As String
            Get
                Return ResourceManager.GetString("CustomDlgRenameToolBarTBName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomDlgRenameToolBarTitle() As String
            Get
                Return ResourceManager.GetString("CustomDlgRenameToolBarTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Customize() As String
            Get
                Return ResourceManager.GetString("Customize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeAddToolbarError() As String
            Get
                Return ResourceManager.GetString("CustomizeAddToolbarError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeAddToolbarErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeAddToolbarErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeAddToolError() As String
            Get
                Return ResourceManager.GetString("CustomizeAddToolError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeAddToolErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeAddToolErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeCategoryAllCommands() As String
            Get
                Return ResourceManager.GetString("CustomizeCategoryAllCommands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeCategoryUnassigned() As String
            Get
                Return ResourceManager.GetString("CustomizeCategoryUnassigned", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmResetUsageData() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmResetUsageData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmResetUsageDataTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmResetUsageDataTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmShortcutRemoval() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmShortcutRemoval", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmShortcutRemovalTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmShortcutRemovalTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolbarDelete() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolbarDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolbarDeleteTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolbarDeleteTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolbarReset() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolbarReset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolbarResetTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolbarResetTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolDelete() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeConfirmToolDeleteTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeConfirmToolDeleteTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeCreateToolError() As String
            Get
                Return ResourceManager.GetString("CustomizeCreateToolError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeCreateToolErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeCreateToolErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_AllProps() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_AllProps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_AlwaysShowFullMenus() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_AlwaysShowFullMenus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_AlwaysShowFullMenus_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_AlwaysShowFullMenus_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_BasicProps() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_BasicProps", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CantModifyInheritedToolbarProperties() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CantModifyInheritedToolbarProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CantModifyInheritedToolProperties() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CantModifyInheritedToolProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Caption() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CaptionCategoryKey() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CaptionCategoryKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CategoriesMidAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CategoriesMidAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Category() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Category", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CloseNoAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CloseNoAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Commands() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Commands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CommandsEndAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CommandsEndAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CreateCopyOfTool() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CreateCopyOfTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CustomizeMain() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CustomizeMain", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_CustomizeMain_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_CustomizeMain_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Delete() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Delete_Tool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Delete_Tool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Delete_Toolbar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Delete_Toolbar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_DeleteTool() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_DeleteTool", resourceCulture)
            End Get
        End Property

#End Region


    End Module
End Namespace
