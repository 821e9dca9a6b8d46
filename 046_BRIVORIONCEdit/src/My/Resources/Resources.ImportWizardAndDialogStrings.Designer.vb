Namespace My.Resources

    Friend Partial Module Resources

        Friend ReadOnly Property ImportToolsWizard_ChooseLayoutOverview() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ChooseLayoutOverview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ChooseLayoutSubtitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ChooseLayoutSubtitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ChooseLayoutTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ChooseLayoutTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_FileNameTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_FileNameTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Finish() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Finish", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ImportingSubtitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ImportingSubtitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ImportingTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ImportingTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ImportTaskMenuTools() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ImportTaskMenuTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ImportTaskRootTools() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ImportTaskRootTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ImportTaskToolbars() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ImportTaskToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Key() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Key", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Next() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Next", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_OpenLayoutFilter() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_OpenLayoutFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_OpenLayoutTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_OpenLayoutTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_OverallProgressLabel() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_OverallProgressLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectMenusOverview() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectMenusOverview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectMenusSubtitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectMenusSubtitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectMenusTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectMenusTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolbarsOverview() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolbarsOverview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolbarsSubtitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolbarsSubtitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolbarsTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolbarsTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolsOverview() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolsOverview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolsSubtitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolsSubtitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_SelectToolsTitle() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_SelectToolsTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Shortcut() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Shortcut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_Title() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ToolbarType() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ToolbarType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ToolbarTypeMenubar() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ToolbarTypeMenubar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ToolbarTypeToolbar() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ToolbarTypeToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ImportToolsWizard_ToolType() As String
            Get
                Return ResourceManager.GetString("ImportToolsWizard_ToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Indent() As String
            Get
                Return ResourceManager.GetString("Indent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IndentationGuides() As String
            Get
                Return ResourceManager.GetString("IndentationGuides", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IndentationGuides1() As String
            Get
                Return ResourceManager.GetString("IndentationGuides1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Index() As String
            Get
                Return ResourceManager.GetString("Index", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InsertFile() As String
            Get
                Return ResourceManager.GetString("InsertFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidActivationActionDelay() As String
            Get
                Return ResourceManager.GetString("InvalidActivationActionDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidActivationInitialActionDelay() As String
            Get
                Return ResourceManager.GetString("InvalidActivationInitialActionDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidArgumentType() As String
            Get
                Return ResourceManager.GetString("InvalidArgumentType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidCalculatorFile() As String
            Get
                Return ResourceManager.GetString("InvalidCalculatorFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidDefaultableBooleanValue() As String
            Get
                Return ResourceManager.GetString("InvalidDefaultableBooleanValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidDefaultOpenFolder() As String
            Get
                Return ResourceManager.GetString("InvalidDefaultOpenFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidDefaultSaveFolder() As String
            Get
                Return ResourceManager.GetString("InvalidDefaultSaveFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidDNCTemplateFile() As String
            Get
                Return ResourceManager.GetString("InvalidDNCTemplateFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidGalleryArea() As String
            Get
                Return ResourceManager.GetString("InvalidGalleryArea", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidGrabHandleExtent() As String
            Get
                Return ResourceManager.GetString("InvalidGrabHandleExtent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMaxDropDownColumns() As String
            Get
                Return ResourceManager.GetString("InvalidMaxDropDownColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMaxPreviewColumnsMustBePositive() As String
            Get
                Return ResourceManager.GetString("InvalidMaxPreviewColumnsMustBePositive", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMaxPreviewColumnsMustBeUnder256() As String
            Get
                Return ResourceManager.GetString("InvalidMaxPreviewColumnsMustBeUnder256", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMinDropDownColumns() As String
            Get
                Return ResourceManager.GetString("InvalidMinDropDownColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidMinPreviewColumns() As String
            Get
                Return ResourceManager.GetString("InvalidMinPreviewColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPopupStyleForMenu() As String
            Get
                Return ResourceManager.GetString("InvalidPopupStyleForMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidPreferredDropDownColumns() As String
            Get
                Return ResourceManager.GetString("InvalidPreferredDropDownColumns", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidRibbonDropdownState() As String
            Get
                Return ResourceManager.GetString("InvalidRibbonDropdownState", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidSentToFolder() As String
            Get
                Return ResourceManager.GetString("InvalidSentToFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidToolRowCount() As String
            Get
                Return ResourceManager.GetString("InvalidToolRowCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidWhitespaceHardLineEndCharacter() As String
            Get
                Return ResourceManager.GetString("InvalidWhitespaceHardLineEndCharacter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvalidWhitespaceSoftLineEndCharacter() As String
            Get
                Return ResourceManager.GetString("InvalidWhitespaceSoftLineEndCharacter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property InvertCase() As String
            Get
                Return ResourceManager.GetString("InvertCase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemBelongsToDifferentToolbarsManager() As String
            Get
                Return ResourceManager.GetString("ItemBelongsToDifferentToolbarsManager", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemsCollectionEditorDlg_AllItemsNotInAnyGroup() As String
            Get
                Return ResourceManager.GetString("ItemsCollectionEditorDlg_AllItemsNotInAnyGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemsCollectionEditorDlg_AllItemsNotInThisGroup() As String
            Get
                Return ResourceManager.GetString("ItemsCollectionEditorDlg_AllItemsNotInThisGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemsCollectionEditorDlg_AvailableItems() As String
            Get
                Return ResourceManager.GetString("ItemsCollectionEditorDlg_AvailableItems", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ItemsCollectionEditorDlg_ItemsInGroup() As String
            Get
                Return ResourceManager.GetString("ItemsCollectionEditorDlg_ItemsInGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KeyAlreadyExists() As String
            Get
                Return ResourceManager.GetString("KeyAlreadyExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KeyTipTooLong() As String
            Get
                Return ResourceManager.GetString("KeyTipTooLong", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LineModificationMarker() As String
            Get
                Return ResourceManager.GetString("LineModificationMarker", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LineModificationMarker1() As String
            Get
                Return ResourceManager.GetString("LineModificationMarker1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LineNumbers() As String
            Get
                Return ResourceManager.GetString("LineNumbers", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgAction() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgBinary() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgBinary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgCancel() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFileDialogDefaultExt() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFileDialogDefaultExt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFileDialogFilter() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFileDialogFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFileDialogLoadTitle() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFileDialogLoadTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFileDialogSaveTitle() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFileDialogSaveTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFilename() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFilename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgFormat() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgLoad() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgLoad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgLoadLayout() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgLoadLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgOK() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgSave() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgSave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgSaveLayout() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgSaveLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgSummary() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgSummary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgTitle() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LoadSaveDlgXML() As String
            Get
                Return ResourceManager.GetString("LoadSaveDlgXML", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LockToolbars() As String
            Get
                Return ResourceManager.GetString("LockToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LockToolbars1() As String
            Get
                Return ResourceManager.GetString("LockToolbars1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandArrangeIcons() As String
            Get
                Return ResourceManager.GetString("MdiCommandArrangeIcons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandCascade() As String
            Get
                Return ResourceManager.GetString("MdiCommandCascade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandCloseWindows() As String
            Get
                Return ResourceManager.GetString("MdiCommandCloseWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandMinimizeWindows() As String
            Get
                Return ResourceManager.GetString("MdiCommandMinimizeWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandTileHorizontal() As String
            Get
                Return ResourceManager.GetString("MdiCommandTileHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MdiCommandTileVertical() As String
            Get
                Return ResourceManager.GetString("MdiCommandTileVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MinimizeRibbon() As String
            Get
                Return ResourceManager.GetString("MinimizeRibbon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MiniToolbarDesignerDescription() As String
            Get
                Return ResourceManager.GetString("MiniToolbarDesignerDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MiniToolbarDesignerOK() As String
            Get
                Return ResourceManager.GetString("MiniToolbarDesignerOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MiniToolbarDesignerText() As String
            Get
                Return ResourceManager.GetString("MiniToolbarDesignerText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MiniToolbarDesignerToolRowCount() As String
            Get
                Return ResourceManager.GetString("MiniToolbarDesignerToolRowCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreItemsDlgClose() As String
            Get
                Return ResourceManager.GetString("MoreItemsDlgClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreItemsDlgTitle() As String
            Get
                Return ResourceManager.GetString("MoreItemsDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreItemsDlgTitleOK() As String
            Get
                Return ResourceManager.GetString("MoreItemsDlgTitleOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreItemsPrompt() As String
            Get
                Return ResourceManager.GetString("MoreItemsPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgActivate() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgActivate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgActivate_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgActivate_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgArrangeIcons() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgArrangeIcons", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgArrangeIcons_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgArrangeIcons_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgCascade() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgCascade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgCascade_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgCascade_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgClose() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgCloseWindows() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgCloseWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgCloseWindows_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgCloseWindows_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgMinWindows() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgMinWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgMinWindows_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgMinWindows_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgMoreWindows() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgMoreWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgTileHorz() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgTileHorz", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgTileHorz_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgTileHorz_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgTileVert() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgTileVert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsDlgTileVert_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("MoreWindowsDlgTileVert_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoreWindowsPrompt() As String
            Get
                Return ResourceManager.GetString("MoreWindowsPrompt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToNextBookmark() As String
            Get
                Return ResourceManager.GetString("MoveToNextBookmark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MoveToPreviousBookmark() As String
            Get
                Return ResourceManager.GetString("MoveToPreviousBookmark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU1() As String
            Get
                Return ResourceManager.GetString("MRU1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU10() As String
            Get
                Return ResourceManager.GetString("MRU10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU2() As String
            Get
                Return ResourceManager.GetString("MRU2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU3() As String
            Get
                Return ResourceManager.GetString("MRU3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU4() As String
            Get
                Return ResourceManager.GetString("MRU4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU5() As String
            Get
                Return ResourceManager.GetString("MRU5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU6() As String
            Get
                Return ResourceManager.GetString("MRU6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU7() As String
            Get
                Return ResourceManager.GetString("MRU7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU8() As String
            Get
                Return ResourceManager.GetString("MRU8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MRU9() As String
            Get
                Return ResourceManager.GetString("MRU9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MsgLoadLayout() As String
            Get
                Return ResourceManager.GetString("MsgLoadLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MsgSaveLayout() As String
            Get
                Return ResourceManager.GetString("MsgSaveLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NavigationToolbarCantBeCloned() As String
            Get
                Return ResourceManager.GetString("NavigationToolbarCantBeCloned", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NavigatorDefaultMdiListCaption() As String
            Get
                Return ResourceManager.GetString("NavigatorDefaultMdiListCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NavigatorDefaultPaneListCaption() As String
            Get
                Return ResourceManager.GetString("NavigatorDefaultPaneListCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewMenu() As String
            Get
                Return ResourceManager.GetString("NewMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewSelectedGroupFilterNotInCollection() As String
            Get
                Return ResourceManager.GetString("NewSelectedGroupFilterNotInCollection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewSelectedItemNotInCollection() As String
            Get
                Return ResourceManager.GetString("NewSelectedItemNotInCollection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewToolbarButtonCaption() As String
            Get
                Return ResourceManager.GetString("NewToolbarButtonCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NewToolPlaceHolderCaption() As String
            Get
                Return ResourceManager.GetString("NewToolPlaceHolderCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoneLiteral() As String
            Get
                Return ResourceManager.GetString("NoneLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoneLiteral1() As String
            Get
                Return ResourceManager.GetString("NoneLiteral1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoSelectedItemWhenItemStyleIsButton() As String
            Get
                Return ResourceManager.GetString("NoSelectedItemWhenItemStyleIsButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OnTop() As String
            Get
                Return ResourceManager.GetString("OnTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorAddError() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorAddError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorAddErrorTitle() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorAddErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorConfirmDelete() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorConfirmDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorConfirmDeleteTitle() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorConfirmDeleteTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorNameError() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorNameError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorNameErrorTitle() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorNameErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorNameExistsError() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorNameExistsError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetEditorNameExistsErrorTitle() As String
            Get
                Return ResourceManager.GetString("OptionSetEditorNameExistsErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetsToStringLiteral() As String
            Get
                Return ResourceManager.GetString("OptionSetsToStringLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmAddNew() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmAddNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmAllowAllUp() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmAllowAllUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmAllowAllUpNoSpace() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmAllowAllUpNoSpace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmClose() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmEnter() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmEnter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmName() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditFrmNameColHeader() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditFrmNameColHeader", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlg2AllowAllUp() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlg2AllowAllUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlg2Cancel() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlg2Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlg2Name() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlg2Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlg2New() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlg2New", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlg2Ok() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlg2Ok", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlgClose() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlgClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlgManage() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlgManage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlgNew() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlgNew", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OptionSetTypeEditorDlgRemove() As String
            Get
                Return ResourceManager.GetString("OptionSetTypeEditorDlgRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Outdent() As String
            Get
                Return ResourceManager.GetString("Outdent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OutlineSelection() As String
            Get
                Return ResourceManager.GetString("OutlineSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Outlining() As String
            Get
                Return ResourceManager.GetString("Outlining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OutliningHideSelection() As String
            Get
                Return ResourceManager.GetString("OutliningHideSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property OwningGroupNeededWhenGalleryHasGroups() As String
            Get
                Return ResourceManager.GetString("OwningGroupNeededWhenGalleryHasGroups", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PageSetup() As String
            Get
                Return ResourceManager.GetString("PageSetup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipClose() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipMaximize() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipMaximize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipMenu() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipMinimize() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipMinimize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipPin() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipPin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipRestoreDown() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipRestoreDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipRestoreUp() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipRestoreUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PaneButtonToolTipUnpin() As String
            Get
                Return ResourceManager.GetString("PaneButtonToolTipUnpin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageDockedPanesText() As String
            Get
                Return ResourceManager.GetString("PanePropPageDockedPanesText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageDockedPanesToolTip() As String
            Get
                Return ResourceManager.GetString("PanePropPageDockedPanesToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageFloatingPanesText() As String
            Get
                Return ResourceManager.GetString("PanePropPageFloatingPanesText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageFloatingPanesToolTip() As String
            Get
                Return ResourceManager.GetString("PanePropPageFloatingPanesToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageUndockedPanesText() As String
            Get
                Return ResourceManager.GetString("PanePropPageUndockedPanesText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PanePropPageUndockedPanesTooltip() As String
            Get
                Return ResourceManager.GetString("PanePropPageUndockedPanesTooltip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Paste() As String
            Get
                Return ResourceManager.GetString("Paste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PopupColorPickerToolActionList_P_SelectedColor_Desc() As String
            Get
                Return ResourceManager.GetString("PopupColorPickerToolActionList_P_SelectedColor_Desc", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
