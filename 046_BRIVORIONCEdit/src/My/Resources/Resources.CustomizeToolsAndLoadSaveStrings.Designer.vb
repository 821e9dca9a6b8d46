Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property CustomizeImg_Tool_Move_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Image_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Image_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Left() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Left", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Left_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Left_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Right() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Right", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Right_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Right_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Up() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Up", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Up_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Up_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_New() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_New", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_New_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_New_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Open() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Open", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Open_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Open_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Palette() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Palette", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Palette_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Palette_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Paste() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Paste", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Paste_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Paste_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Rectangle_Types() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Rectangle_Types", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Rectangle_Types_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Rectangle_Types_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Redo() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Redo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Redo_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Redo_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_RotateLeft() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_RotateLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_RotateLeft_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_RotateLeft_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_RotateRight() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_RotateRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_RotateRight_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_RotateRight_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Save_Copy_As() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Save_Copy_As", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Save_Copy_As_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Save_Copy_As_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SelectIrregularSectionTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SelectIrregularSectionTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SelectIrregularSectionTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SelectIrregularSectionTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SelectRectangleTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SelectRectangleTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SelectRectangleTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SelectRectangleTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ShowGrid() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ShowGrid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ShowGrid_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ShowGrid_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SmallCircleBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SmallCircleBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SmallCircleBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SmallCircleBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SmallSquareBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SmallSquareBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_SmallSquareBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_SmallSquareBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Standard() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Standard_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Standard_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_StatusBar() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_StatusBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_StatusBar_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_StatusBar_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Tools() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Tools_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Tools_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Underlined() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Underlined", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Underlined_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Underlined_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Undo() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Undo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Undo_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Undo_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_View() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_View", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_View_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_View_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Web_Safe_Colors() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Web_Safe_Colors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Web_Safe_Colors_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Web_Safe_Colors_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_XLargeCircleBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_XLargeCircleBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_XLargeCircleBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_XLargeCircleBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_XLargeSquareBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_XLargeSquareBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_XLargeSquareBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_XLargeSquareBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomFit() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomFit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomFit_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomFit_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomIn() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomIn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomIn_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomIn_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomOut() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomOut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ZoomOut_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ZoomOut_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_Drawing_Tools() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_Drawing_Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_Main_Menu() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_Main_Menu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_MenuBar() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_MenuBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_Standard() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_Standard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_TextTools() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_TextTools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolBar_View() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolBar_View", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolTip_RotateLeft() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolTip_RotateLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_ToolTip_RotateRight() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_ToolTip_RotateRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeKeyboardShortcutAssignedLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeKeyboardShortcutAssignedLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeKeyboardShortcutUnassignedLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeKeyboardShortcutUnassignedLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeKeyboardTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeKeyboardTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_BinaryFilter() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_BinaryFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_LoadError() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_LoadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_LoadErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_LoadErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_LoadSuccessful() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_LoadSuccessful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_LoadSuccessfulTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_LoadSuccessfulTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SaveError() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SaveError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SaveErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SaveErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SaveSuccessful() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SaveSuccessful", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SaveSuccessfulTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SaveSuccessfulTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SelectLoadFileDialogTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SelectLoadFileDialogTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_SelectSaveFileDialogTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_SelectSaveFileDialogTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSave_XMLFilter() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSave_XMLFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveCloseButton() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveCloseButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveFilenameLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveFilenameLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveFormat_Binary() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveFormat_Binary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveFormat_Xml() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveFormat_Xml", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveFormatLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveFormatLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveOption_Load() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveOption_Load", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveOption_Save() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveOption_Save", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveOptionLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveOptionLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLoadSaveTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeLoadSaveTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLocationDockedBottom() As String
            Get
                Return ResourceManager.GetString("CustomizeLocationDockedBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLocationDockedLeft() As String
            Get
                Return ResourceManager.GetString("CustomizeLocationDockedLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLocationDockedRight() As String
            Get
                Return ResourceManager.GetString("CustomizeLocationDockedRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLocationDockedTop() As String
            Get
                Return ResourceManager.GetString("CustomizeLocationDockedTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeLocationFloating() As String
            Get
                Return ResourceManager.GetString("CustomizeLocationFloating", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenuAnimationFade() As String
            Get
                Return ResourceManager.GetString("CustomizeMenuAnimationFade", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenuAnimationNone() As String
            Get
                Return ResourceManager.GetString("CustomizeMenuAnimationNone", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenuAnimationRandom() As String
            Get
                Return ResourceManager.GetString("CustomizeMenuAnimationRandom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenuAnimationSlide() As String
            Get
                Return ResourceManager.GetString("CustomizeMenuAnimationSlide", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenuAnimationUnfold() As String
            Get
                Return ResourceManager.GetString("CustomizeMenuAnimationUnfold", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeMenusToolbars() As String
            Get
                Return ResourceManager.GetString("CustomizeMenusToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeNewToolbarTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeNewToolbarTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeNewToolTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeNewToolTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeRenameToolbarError() As String
            Get
                Return ResourceManager.GetString("CustomizeRenameToolbarError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeRenameToolbarErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeRenameToolbarErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeRenameToolbarTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeRenameToolbarTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeSelectImageFile() As String
            Get
                Return ResourceManager.GetString("CustomizeSelectImageFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeSelectImageFileError() As String
            Get
                Return ResourceManager.GetString("CustomizeSelectImageFileError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeSelectImageFileErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeSelectImageFileErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeSelectImageTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeSelectImageTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeShortcutNoneLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeShortcutNoneLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeStandardToolbarNotAllowedMessage() As String
            Get
                Return ResourceManager.GetString("CustomizeStandardToolbarNotAllowedMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolbarTypeMenuBar() As String
            Get
                Return ResourceManager.GetString("CustomizeToolbarTypeMenuBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolbarTypeStandard() As String
            Get
                Return ResourceManager.GetString("CustomizeToolbarTypeStandard", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolbarTypeTaskPane() As String
            Get
                Return ResourceManager.GetString("CustomizeToolbarTypeTaskPane", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolKeyExistsError() As String
            Get
                Return ResourceManager.GetString("CustomizeToolKeyExistsError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolKeyExistsErrorTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeToolKeyExistsErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolPropertiesLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeToolPropertiesLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeAllTypes() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeAllTypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeButton() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeButtonInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeButtonInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeCombobox() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeCombobox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeComboboxInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeComboboxInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeControlContainer() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeControlContainer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeControlContainerInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeControlContainerInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeFontList() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeFontList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeFontListInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeFontListInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeLabel() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeLabel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeLabelInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeLabelInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeList() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeListInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeListInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeMaskedEdit() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeMaskedEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeMaskedEditInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeMaskedEditInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeMDIWindowList() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeMDIWindowList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeMDIWindowListInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeMDIWindowListInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupColorList() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupColorList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupColorListInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupColorListInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupControlContainer() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupControlContainer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupControlContainerInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupControlContainerInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupGallery() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupGallery", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupGalleryInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupGalleryInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupMenu() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypePopupMenuInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypePopupMenuInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeProgressBar() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeProgressBar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeProgressBarInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeProgressBarInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeStateButton() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeStateButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeStateButtonInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeStateButtonInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeTaskPane() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeTaskPane", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeTaskPaneInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeTaskPaneInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeTextbox() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeTextbox", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeToolTypeTextboxInstanceName() As String
            Get
                Return ResourceManager.GetString("CustomizeToolTypeTextboxInstanceName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cut() As String
            Get
                Return ResourceManager.GetString("Cut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutAppend() As String
            Get
                Return ResourceManager.GetString("CutAppend", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DateTime() As String
            Get
                Return ResourceManager.GetString("DateTime", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_ButtonTool_On_Toolbar() As String
            Get
                Return ResourceManager.GetString("DefaultAction_ButtonTool_On_Toolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_Item_On_Menu() As String
            Get
                Return ResourceManager.GetString("DefaultAction_Item_On_Menu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_Popup_Closed() As String
            Get
                Return ResourceManager.GetString("DefaultAction_Popup_Closed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_Popup_Opened() As String
            Get
                Return ResourceManager.GetString("DefaultAction_Popup_Opened", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_RibbonCaptionButton() As String
            Get
                Return ResourceManager.GetString("DefaultAction_RibbonCaptionButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_RibbonGroupButtonClose() As String
            Get
                Return ResourceManager.GetString("DefaultAction_RibbonGroupButtonClose", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_RibbonGroupButtonOpen() As String
            Get
                Return ResourceManager.GetString("DefaultAction_RibbonGroupButtonOpen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultAction_RibbonPagerButton() As String
            Get
                Return ResourceManager.GetString("DefaultAction_RibbonPagerButton", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultApplicationName() As String
            Get
                Return ResourceManager.GetString("DefaultApplicationName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultReservedKeyTipToolTipText() As String
            Get
                Return ResourceManager.GetString("DefaultReservedKeyTipToolTipText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DefaultReservedKeyTipToolTipTitle() As String
            Get
                Return ResourceManager.GetString("DefaultReservedKeyTipToolTipTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteActiveFile() As String
            Get
                Return ResourceManager.GetString("DeleteActiveFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DescToolTipDlgNewBlankWeb() As String
            Get
                Return ResourceManager.GetString("DescToolTipDlgNewBlankWeb", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DescToolTipDlgNewWebPage() As String
            Get
                Return ResourceManager.GetString("DescToolTipDlgNewWebPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DescToolTipDlgNoHelp() As String
            Get
                Return ResourceManager.GetString("DescToolTipDlgNoHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeserializationError() As String
            Get
                Return ResourceManager.GetString("DeserializationError", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
