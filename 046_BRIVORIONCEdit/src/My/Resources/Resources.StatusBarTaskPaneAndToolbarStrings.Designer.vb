Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property StateButtonToolActionList_P_Checked_Text() As String
            Get
                Return ResourceManager.GetString("StateButtonToolActionList_P_Checked_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StateButtonToolActionList_P_MenuDisplayStyle_Desc() As String
            Get
                Return ResourceManager.GetString("StateButtonToolActionList_P_MenuDisplayStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StateButtonToolActionList_P_MenuDisplayStyle_Text() As String
            Get
                Return ResourceManager.GetString("StateButtonToolActionList_P_MenuDisplayStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StateButtonToolActionList_P_OptionSet_Desc() As String
            Get
                Return ResourceManager.GetString("StateButtonToolActionList_P_OptionSet_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StateButtonToolActionList_P_OptionSet_Text() As String
            Get
                Return ResourceManager.GetString("StateButtonToolActionList_P_OptionSet_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar() As String
            Get
                Return ResourceManager.GetString("StatusBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_DynamicZoom_Instructions() As String
            Get
                Return ResourceManager.GetString("StatusBar_DynamicZoom_Instructions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_Hand_Instructions() As String
            Get
                Return ResourceManager.GetString("StatusBar_Hand_Instructions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_Page_X_OF_X() As String
            Get
                Return ResourceManager.GetString("StatusBar_Page_X_OF_X", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_SnapShot_Instructions() As String
            Get
                Return ResourceManager.GetString("StatusBar_SnapShot_Instructions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_ZoomIn_Instructions() As String
            Get
                Return ResourceManager.GetString("StatusBar_ZoomIn_Instructions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StatusBar_ZoomOut_Instructions() As String
            Get
                Return ResourceManager.GetString("StatusBar_ZoomOut_Instructions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StopHidingCurrent() As String
            Get
                Return ResourceManager.GetString("StopHidingCurrent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SyntaxLanguageConfiguration() As String
            Get
                Return ResourceManager.GetString("SyntaxLanguageConfiguration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_ControlWillDisplayAtRuntime() As String
            Get
                Return ResourceManager.GetString("TaskPane_ControlWillDisplayAtRuntime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_ControlWillDisplayAtRuntime1() As String
            Get
                Return ResourceManager.GetString("TaskPane_ControlWillDisplayAtRuntime1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_SelectedTaskPaneControlNotSet() As String
            Get
                Return ResourceManager.GetString("TaskPane_SelectedTaskPaneControlNotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_SelectedTaskPaneControlNotSet1() As String
            Get
                Return ResourceManager.GetString("TaskPane_SelectedTaskPaneControlNotSet1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_SelectedTaskPaneNotSet() As String
            Get
                Return ResourceManager.GetString("TaskPane_SelectedTaskPaneNotSet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPane_SelectedTaskPaneNotSet1() As String
            Get
                Return ResourceManager.GetString("TaskPane_SelectedTaskPaneNotSet1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPaneBackButtonToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPaneBackButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPaneForwardButtonToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPaneForwardButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPaneHomeButtonToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPaneHomeButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPaneNavigationMenuToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPaneNavigationMenuToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPaneNextButtonToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPaneNextButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TaskPanePreviousButtonToolTip() As String
            Get
                Return ResourceManager.GetString("TaskPanePreviousButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMAdvancedEdit() As String
            Get
                Return ResourceManager.GetString("TBMAdvancedEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMBookmarks() As String
            Get
                Return ResourceManager.GetString("TBMBookmarks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMEdit() As String
            Get
                Return ResourceManager.GetString("TBMEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMFile() As String
            Get
                Return ResourceManager.GetString("TBMFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMFindReplace() As String
            Get
                Return ResourceManager.GetString("TBMFindReplace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMHelp() As String
            Get
                Return ResourceManager.GetString("TBMHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TBMTools() As String
            Get
                Return ResourceManager.GetString("TBMTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TearawayToolBaseActionList_P_AllowTearaway_Desc() As String
            Get
                Return ResourceManager.GetString("TearawayToolBaseActionList_P_AllowTearaway_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TearawayToolBaseActionList_P_AllowTearaway_Text() As String
            Get
                Return ResourceManager.GetString("TearawayToolBaseActionList_P_AllowTearaway_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TearawayToolTip() As String
            Get
                Return ResourceManager.GetString("TearawayToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_MaxLength_Desc() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_MaxLength_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_MaxLength_Text() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_MaxLength_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_Text_Desc() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_Text_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_Text_Text() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_Text_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_VerticalDisplayStyle_Desc() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_VerticalDisplayStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextBoxToolActionList_P_VerticalDisplayStyle_Text() As String
            Get
                Return ResourceManager.GetString("TextBoxToolActionList_P_VerticalDisplayStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TileHorizontal() As String
            Get
                Return ResourceManager.GetString("TileHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TileVertical() As String
            Get
                Return ResourceManager.GetString("TileVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToggleAllOutlining() As String
            Get
                Return ResourceManager.GetString("ToggleAllOutlining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToggleBookmark() As String
            Get
                Return ResourceManager.GetString("ToggleBookmark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToggleOutliningExpansion() As String
            Get
                Return ResourceManager.GetString("ToggleOutliningExpansion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToLowerCase() As String
            Get
                Return ResourceManager.GetString("ToLowerCase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolbarCloseButtonToolTip() As String
            Get
                Return ResourceManager.GetString("ToolbarCloseButtonToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Toolbars() As String
            Get
                Return ResourceManager.GetString("Toolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Caption_Desc() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Caption_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Caption_Text() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Caption_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_DisplayStyle_Desc() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_DisplayStyle_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_DisplayStyle_Text() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_DisplayStyle_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Key_Desc() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Key_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Key_Text() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Key_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Shortcut_Desc() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Shortcut_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_Shortcut_Text() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_Shortcut_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_ToolTipText_Desc() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_ToolTipText_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_P_ToolTipText_Text() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_P_ToolTipText_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_SharedProperties_Header() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_SharedProperties_Header", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolBaseActionList_ToolSpecificProperties_Header() As String
            Get
                Return ResourceManager.GetString("ToolBaseActionList_ToolSpecificProperties_Header", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolCount() As String
            Get
                Return ResourceManager.GetString("ToolCount", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolEditErrorInvalidValue() As String
            Get
                Return ResourceManager.GetString("ToolEditErrorInvalidValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolEditErrorMessageTitle() As String
            Get
                Return ResourceManager.GetString("ToolEditErrorMessageTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsEditorControl_Add() As String
            Get
                Return ResourceManager.GetString("ToolsEditorControl_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsEditorControl_Modify() As String
            Get
                Return ResourceManager.GetString("ToolsEditorControl_Modify", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsEditorControl_Remove() As String
            Get
                Return ResourceManager.GetString("ToolsEditorControl_Remove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsEditorControl_Reset() As String
            Get
                Return ResourceManager.GetString("ToolsEditorControl_Reset", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolsPopUpMenu() As String
            Get
                Return ResourceManager.GetString("ToolsPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToUpperCase() As String
            Get
                Return ResourceManager.GetString("ToUpperCase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TrimLeadingSpaces() As String
            Get
                Return ResourceManager.GetString("TrimLeadingSpaces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TrimSpaces() As String
            Get
                Return ResourceManager.GetString("TrimSpaces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TrimTrailingSpaces() As String
            Get
                Return ResourceManager.GetString("TrimTrailingSpaces", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_CaptionStyle_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_CaptionStyle_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_LayoutStyle_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_LayoutStyle_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_ShowCloseButton_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_ShowCloseButton_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_ShowPinButton_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_ShowPinButton_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_UnpinnedTabStyle_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_UnpinnedTabStyle_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraDockManagerActionList_P_WindowStyle_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraDockManagerActionList_P_WindowStyle_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_IsMainMenuBar_Desc() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_IsMainMenuBar_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_IsMainMenuBar_Text() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_IsMainMenuBar_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_Key_Desc() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_Key_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_Key_Text() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_Key_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_Text_Desc() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_Text_Desc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarActionList_P_Text_Text() As String
            Get
                Return ResourceManager.GetString("UltraToolbarActionList_P_Text_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_M_GenerateToolClickCode_Description() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_M_GenerateToolClickCode_Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_M_GenerateToolClickCode_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_M_GenerateToolClickCode_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_M_ImportToolsAndToolbars_Description() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_M_ImportToolsAndToolbars_Description", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_M_ImportToolsAndToolbars_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_M_ImportToolsAndToolbars_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_P_MenuAnimationStyle_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_P_MenuAnimationStyle_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_P_RuntimeCustomizationOptions_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_P_RuntimeCustomizationOptions_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UltraToolbarsManagerActionList_P_Style_DisplayName() As String
            Get
                Return ResourceManager.GetString("UltraToolbarsManagerActionList_P_Style_DisplayName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UncommentSelection() As String
            Get
                Return ResourceManager.GetString("UncommentSelection", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Undo() As String
            Get
                Return ResourceManager.GetString("Undo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UndoPopUp() As String
            Get
                Return ResourceManager.GetString("UndoPopUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ViewPopUpMenu() As String
            Get
                Return ResourceManager.GetString("ViewPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Wdnc() As String
            Get
                Return ResourceManager.GetString("Wdnc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpace() As String
            Get
                Return ResourceManager.GetString("WhiteSpace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpace1() As String
            Get
                Return ResourceManager.GetString("WhiteSpace1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpaceLineEnds() As String
            Get
                Return ResourceManager.GetString("WhiteSpaceLineEnds", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpaceLineEnds1() As String
            Get
                Return ResourceManager.GetString("WhiteSpaceLineEnds1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpaceTabs() As String
            Get
                Return ResourceManager.GetString("WhiteSpaceTabs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhiteSpaceTabs1() As String
            Get
                Return ResourceManager.GetString("WhiteSpaceTabs1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WindowPopUpMenu() As String
            Get
                Return ResourceManager.GetString("WindowPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WordWrap() As String
            Get
                Return ResourceManager.GetString("WordWrap", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
