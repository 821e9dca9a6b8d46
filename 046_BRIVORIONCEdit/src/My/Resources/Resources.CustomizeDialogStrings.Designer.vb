Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property CustomizeDialog_Description() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Enabled() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Enabled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_EnabledVisible() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_EnabledVisible", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_FloatingToolbarFadeDelay() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_FloatingToolbarFadeDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_FloatingToolbarFadeDelay_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_FloatingToolbarFadeDelay_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Import() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Import", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ImportMenusFromForm() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ImportMenusFromForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ImportToolbarsFromForm() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ImportToolbarsFromForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Key() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Key", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_KeyboardBeginAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_KeyboardBeginAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_KeyboardBeginAmp_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_KeyboardBeginAmp_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LargeIconsOnMenus() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LargeIconsOnMenus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LargeIconsOnMenus_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LargeIconsOnMenus_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LargeIconsOnToolbars() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LargeIconsOnToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LargeIconsOnToolbars_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LargeIconsOnToolbars_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LargeImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LargeImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ListFontNamesInTheirFont() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ListFontNamesInTheirFont", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ListFontNamesInTheirFont_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ListFontNamesInTheirFont_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ListFontNamesInTheirFont1() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ListFontNamesInTheirFont1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_LoadSave() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_LoadSave", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_MenuAnimations() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_MenuAnimations", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_MenuAnimations_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_MenuAnimations_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Milliseconds() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Milliseconds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ModifySelection() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ModifySelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_New() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_New", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_New_Toolbar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_New_Toolbar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_NewBeginAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_NewBeginAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_NewTool() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_NewTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_NewToolbar() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_NewToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Options() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Options", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Other() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Other", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_PersonalizedMenusAndToolbars() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_PersonalizedMenusAndToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_PersonalizedMenusAndToolbars1() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_PersonalizedMenusAndToolbars1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_PgTools() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_PgTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_PopupMenuDesigner() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_PopupMenuDesigner", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_QuestionProperties() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_QuestionProperties", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_RearrangeCommands() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_RearrangeCommands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_RearrangeCommands_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_RearrangeCommands_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Rename() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Rename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Rename_Toolbar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Rename_Toolbar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_RenameAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_RenameAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Reset_Toolbar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Reset_Toolbar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ResetAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ResetAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ResetMidAmp() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ResetMidAmp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ResetMyUsageData() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ResetMyUsageData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ResetMyUsageData_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ResetMyUsageData_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_SelectedCommand() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_SelectedCommand", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Shortcut() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Shortcut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowFullMenusAfterAShortDelay() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowFullMenusAfterAShortDelay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowFullMenusAfterAShortDelay_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowFullMenusAfterAShortDelay_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowScreenTipsOnToolbars() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowScreenTipsOnToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowScreenTipsOnToolbars_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowScreenTipsOnToolbars_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowShortcutKeysInScreenTips() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowShortcutKeysInScreenTips", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ShowShortcutKeysInScreenTips_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ShowShortcutKeysInScreenTips_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_SmallImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_SmallImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_SortCommands() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_SortCommands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_SortToolsAlphabetically() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_SortToolsAlphabetically", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Toolbars() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Toolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ToolbarsList() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ToolbarsList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Tools() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_ToolsByCategory() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_ToolsByCategory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialog_Visible() As String
            Get
                Return ResourceManager.GetString("CustomizeDialog_Visible", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialogContextMenuSortCommandsLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeDialogContextMenuSortCommandsLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialogContextMenuSortToolsLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeDialogContextMenuSortToolsLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDialogGenerateToolClickCodeTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDialogGenerateToolClickCodeTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Cancel() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Categories() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Categories", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Choose() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Choose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Commands() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Commands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_OK() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Title() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgAddCommand_Title_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgAddCommand_Title_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgBeginGrp() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgBeginGrp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgButtonGroup() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgButtonGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgClearLargeImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgClearLargeImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgClearSmallImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgClearSmallImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgConvertToolType() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgConvertToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgCopyButtonImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgCopyButtonImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgCopyOf() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgCopyOf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgDefStyle() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgDefStyle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgDelete() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgDescOnMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgDescOnMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgEditButtonImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgEditButtonImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_ClearAllTools() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_ClearAllTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_Close() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_Close", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_CopyToClipboard() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_CopyToClipboard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_CSharp() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_CSharp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_GenerateComments() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_GenerateComments", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_PlaceCodeHereComment_CSharp() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_PlaceCodeHereComment_CSharp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_PlaceCodeHereComment_VB() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_PlaceCodeHereComment_VB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_SelectAllCode() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_SelectAllCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_SelectAllTools() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_SelectAllTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_SelectLanguageOptions() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_SelectLanguageOptions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_SelectTools() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_SelectTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_Title() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_VB() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_VB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgGenerateCode_ViewGeneratedCode() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgGenerateCode_ViewGeneratedCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgImageAndText() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgImageAndText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgImagesMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgImagesMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgInsertExistingItem() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgInsertExistingItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgInsertNewItem() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgInsertNewItem", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgInsertNewToolsMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgInsertNewToolsMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbd_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbd_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdAssign() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdAssign", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdAssign_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdAssign_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdCat() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdCat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdCmd() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdCmd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdDesc() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdDesc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdRemove() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdRemoveRemove() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdRemoveRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdRemoveRemove_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdRemoveRemove_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdResetAll() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdResetAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdResetAll_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdResetAll_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdSpecCmd() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdSpecCmd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdSpecShrtcut() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdSpecShrtcut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgKbdTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgKbdTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgMinRibbonSizeMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgMinRibbonSizeMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgName() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolAdd() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolAdd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolCaption() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolCategory() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolCategory", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolCustomizerCaption() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolCustomizerCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolKey() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgNewToolType() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgNewToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgPasteButtonImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgPasteButtonImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgPreferredRibbonSizeMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgPreferredRibbonSizeMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Add() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Add_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Add_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Choose() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Choose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Close() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Close", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Commands() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Commands", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Delete() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Delete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Delete_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Delete_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MenuBar() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MenuBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MenuBar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MenuBar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ModifySelection() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ModifySelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ModifySelection_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ModifySelection_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MoveDown() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MoveDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MoveDown_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MoveDown_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MoveUp() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MoveUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_MoveUp_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_MoveUp_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Reset() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Reset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Reset_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Reset_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ResetMenuMessage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ResetMenuMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ResetMenuTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ResetMenuTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ResetToolbarMessage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ResetToolbarMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_ResetToolbarTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_ResetToolbarTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Title() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Title_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Title_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Toolbar() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Toolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRearrangeCommands_Toolbar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRearrangeCommands_Toolbar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRecentlyUsed() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRecentlyUsed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgReset() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgReset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgResetButtonImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgResetButtonImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRibbonSize_Default() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRibbonSize_Default", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRibbonSize_ImageOnly() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRibbonSize_ImageOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRibbonSize_Large() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRibbonSize_Large", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgRibbonSize_Normal() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgRibbonSize_Normal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSelectControlMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSelectControlMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSelectedToolTypeLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSelectedToolTypeLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSelectedToolTypeLiteralNone() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSelectedToolTypeLiteralNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSelectObjectPropertyTab() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSelectObjectPropertyTab", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSetLargeImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSetLargeImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgSetSmallImage() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgSetSmallImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgTextOnAlways() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgTextOnAlways", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgTextOnlyInMenus() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgTextOnlyInMenus", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
