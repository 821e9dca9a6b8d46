Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DesignerDockControlsSelectedMessageTitle() As String
            Get
                Return ResourceManager.GetString("DesignerDockControlsSelectedMessageTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerUndockSelectedControlsMessage() As String
            Get
                Return ResourceManager.GetString("DesignerUndockSelectedControlsMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerVerbDockControls() As String
            Get
                Return ResourceManager.GetString("DesignerVerbDockControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerVerbHideFloatingWindows() As String
            Get
                Return ResourceManager.GetString("DesignerVerbHideFloatingWindows", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerVerbLoadSaveLayout() As String
            Get
                Return ResourceManager.GetString("DesignerVerbLoadSaveLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerVerbQuickHelp() As String
            Get
                Return ResourceManager.GetString("DesignerVerbQuickHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignerVerbShowHiddenPanes() As String
            Get
                Return ResourceManager.GetString("DesignerVerbShowHiddenPanes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesignMiniToolbar() As String
            Get
                Return ResourceManager.GetString("DesignMiniToolbar", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbCustomize() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbCustomize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbDesignInPlace() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbDesignInPlace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbGenerateToolClickCode() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbGenerateToolClickCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbHideToolbars() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbHideToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbImportMainMenu() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbImportMainMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbImportMainMenu1() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbImportMainMenu1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbImportToolbarControls() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbImportToolbarControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbImportToolsAndToolbars() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbImportToolsAndToolbars", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbLoadSaveConfiguration() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbLoadSaveConfiguration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DesigntimeVerbLoadSaveConfiguration1() As String
            Get
                Return ResourceManager.GetString("DesigntimeVerbLoadSaveConfiguration1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DisableOffice2007UICompatibility() As String
            Get
                Return ResourceManager.GetString("DisableOffice2007UICompatibility", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DocContextMenu() As String
            Get
                Return ResourceManager.GetString("DocContextMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockableControlPaneUnpinnedState() As String
            Get
                Return ResourceManager.GetString("DockableControlPaneUnpinnedState", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockablePanesPropertyPageTabCaption() As String
            Get
                Return ResourceManager.GetString("DockablePanesPropertyPageTabCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockAreaNameSuffix() As String
            Get
                Return ResourceManager.GetString("DockAreaNameSuffix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockAreaNameSuffix1() As String
            Get
                Return ResourceManager.GetString("DockAreaNameSuffix1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgCancel() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgDockedLocation() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgDockedLocation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgGroupType() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgGroupType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgOK() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgSelectedControls() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgSelectedControls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockControlsDlgTitle() As String
            Get
                Return ResourceManager.GetString("DockControlsDlgTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DockWithinContainerNotTopLevelForm() As String
            Get
                Return ResourceManager.GetString("DockWithinContainerNotTopLevelForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DragToolErrorTitle() As String
            Get
                Return ResourceManager.GetString("DragToolErrorTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EditPopUpMenu() As String
            Get
                Return ResourceManager.GetString("EditPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnableOffice2007UICompatibility() As String
            Get
                Return ResourceManager.GetString("EnableOffice2007UICompatibility", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EnableOutlining() As String
            Get
                Return ResourceManager.GetString("EnableOutlining", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrorMessageCaption() As String
            Get
                Return ResourceManager.GetString("ErrorMessageCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESPRITDNCSendTemplate() As String
            Get
                Return ResourceManager.GetString("ESPRITDNCSendTemplate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ESPRITPostHelp() As String
            Get
                Return ResourceManager.GetString("ESPRITPostHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExecutableFiles() As String
            Get
                Return ResourceManager.GetString("ExecutableFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExistingToolDlg_Category() As String
            Get
                Return ResourceManager.GetString("ExistingToolDlg_Category", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExistingToolDlg_Close() As String
            Get
                Return ResourceManager.GetString("ExistingToolDlg_Close", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExistingToolDlg_Insert() As String
            Get
                Return ResourceManager.GetString("ExistingToolDlg_Insert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExistingToolDlg_Title() As String
            Get
                Return ResourceManager.GetString("ExistingToolDlg_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExistingToolDlg_ToolType() As String
            Get
                Return ResourceManager.GetString("ExistingToolDlg_ToolType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExitMenu() As String
            Get
                Return ResourceManager.GetString("ExitMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilePopUpMenu() As String
            Get
                Return ResourceManager.GetString("FilePopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilesSizeToLarge() As String
            Get
                Return ResourceManager.GetString("FilesSizeToLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilesWillOpenInWordPad() As String
            Get
                Return ResourceManager.GetString("FilesWillOpenInWordPad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Find() As String
            Get
                Return ResourceManager.GetString("Find", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FindNext() As String
            Get
                Return ResourceManager.GetString("FindNext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FindPopUpMenu() As String
            Get
                Return ResourceManager.GetString("FindPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FindPrevious() As String
            Get
                Return ResourceManager.GetString("FindPrevious", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Font() As String
            Get
                Return ResourceManager.GetString("Font", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FontListTool_Exception_CannotSetValueList() As String
            Get
                Return ResourceManager.GetString("FontListTool_Exception_CannotSetValueList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryFilterListClosedDefaultAction() As String
            Get
                Return ResourceManager.GetString("GalleryFilterListClosedDefaultAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryFilterListOpenedDefaultAction() As String
            Get
                Return ResourceManager.GetString("GalleryFilterListOpenedDefaultAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryItemButtonDefaultAction() As String
            Get
                Return ResourceManager.GetString("GalleryItemButtonDefaultAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryItemStateButtonDefaultAction() As String
            Get
                Return ResourceManager.GetString("GalleryItemStateButtonDefaultAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryPreviewButton_Row() As String
            Get
                Return ResourceManager.GetString("GalleryPreviewButton_Row", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryPreviewButton_RowRange() As String
            Get
                Return ResourceManager.GetString("GalleryPreviewButton_RowRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GalleryPreviewDropDown_ToolTipTitle() As String
            Get
                Return ResourceManager.GetString("GalleryPreviewDropDown_ToolTipTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetDefaultOpenFolder() As String
            Get
                Return ResourceManager.GetString("GetDefaultOpenFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetDefaultSaveFolder() As String
            Get
                Return ResourceManager.GetString("GetDefaultSaveFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetDefaultSendToFolder() As String
            Get
                Return ResourceManager.GetString("GetDefaultSendToFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GetDNCTemplateFile() As String
            Get
                Return ResourceManager.GetString("GetDNCTemplateFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Getexecutablefile() As String
            Get
                Return ResourceManager.GetString("Getexecutablefile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GotTo() As String
            Get
                Return ResourceManager.GetString("GotTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_Add() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_Add", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_AllGroupsNotInAnyFilter() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_AllGroupsNotInAnyFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_AllGroupsNotInThisFilter() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_AllGroupsNotInThisFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_AvailableGroupsCaption() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_AvailableGroupsCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_Cancel() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_GroupsInFilterCaption() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_GroupsInFilterCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_OK() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_OK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GroupsCollectionEditorDlg_Remove() As String
            Get
                Return ResourceManager.GetString("GroupsCollectionEditorDlg_Remove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HelpPopUpMenu() As String
            Get
                Return ResourceManager.GetString("HelpPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HideRibbonButtonCaption() As String
            Get
                Return ResourceManager.GetString("HideRibbonButtonCaption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_1() As String
            Get
                Return ResourceManager.GetString("IDS_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_10() As String
            Get
                Return ResourceManager.GetString("IDS_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_100() As String
            Get
                Return ResourceManager.GetString("IDS_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_101() As String
            Get
                Return ResourceManager.GetString("IDS_101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_102() As String
            Get
                Return ResourceManager.GetString("IDS_102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_103() As String
            Get
                Return ResourceManager.GetString("IDS_103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_104() As String
            Get
                Return ResourceManager.GetString("IDS_104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_105() As String
            Get
                Return ResourceManager.GetString("IDS_105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_106() As String
            Get
                Return ResourceManager.GetString("IDS_106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_107() As String
            Get
                Return ResourceManager.GetString("IDS_107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_108() As String
            Get
                Return ResourceManager.GetString("IDS_108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_109() As String
            Get
                Return ResourceManager.GetString("IDS_109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_11() As String
            Get
                Return ResourceManager.GetString("IDS_11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_110() As String
            Get
                Return ResourceManager.GetString("IDS_110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_111() As String
            Get
                Return ResourceManager.GetString("IDS_111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_112() As String
            Get
                Return ResourceManager.GetString("IDS_112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_113() As String
            Get
                Return ResourceManager.GetString("IDS_113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_114() As String
            Get
                Return ResourceManager.GetString("IDS_114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_115() As String
            Get
                Return ResourceManager.GetString("IDS_115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_116() As String
            Get
                Return ResourceManager.GetString("IDS_116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_117() As String
            Get
                Return ResourceManager.GetString("IDS_117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_118() As String
            Get
                Return ResourceManager.GetString("IDS_118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_119() As String
            Get
                Return ResourceManager.GetString("IDS_119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_12() As String
            Get
                Return ResourceManager.GetString("IDS_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_120() As String
            Get
                Return ResourceManager.GetString("IDS_120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_121() As String
            Get
                Return ResourceManager.GetString("IDS_121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_122() As String
            Get
                Return ResourceManager.GetString("IDS_122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_123() As String
            Get
                Return ResourceManager.GetString("IDS_123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_124() As String
            Get
                Return ResourceManager.GetString("IDS_124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_125() As String
            Get
                Return ResourceManager.GetString("IDS_125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_126() As String
            Get
                Return ResourceManager.GetString("IDS_126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_127() As String
            Get
                Return ResourceManager.GetString("IDS_127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_128() As String
            Get
                Return ResourceManager.GetString("IDS_128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_129() As String
            Get
                Return ResourceManager.GetString("IDS_129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_13() As String
            Get
                Return ResourceManager.GetString("IDS_13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_130() As String
            Get
                Return ResourceManager.GetString("IDS_130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_131() As String
            Get
                Return ResourceManager.GetString("IDS_131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_132() As String
            Get
                Return ResourceManager.GetString("IDS_132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_133() As String
            Get
                Return ResourceManager.GetString("IDS_133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_134() As String
            Get
                Return ResourceManager.GetString("IDS_134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_135() As String
            Get
                Return ResourceManager.GetString("IDS_135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_136() As String
            Get
                Return ResourceManager.GetString("IDS_136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_137() As String
            Get
                Return ResourceManager.GetString("IDS_137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_138() As String
            Get
                Return ResourceManager.GetString("IDS_138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_139() As String
            Get
                Return ResourceManager.GetString("IDS_139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_14() As String
            Get
                Return ResourceManager.GetString("IDS_14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_140() As String
            Get
                Return ResourceManager.GetString("IDS_140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_141() As String
            Get
                Return ResourceManager.GetString("IDS_141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_142() As String
            Get
                Return ResourceManager.GetString("IDS_142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_143() As String
            Get
                Return ResourceManager.GetString("IDS_143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_144() As String
            Get
                Return ResourceManager.GetString("IDS_144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_145() As String
            Get
                Return ResourceManager.GetString("IDS_145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_146() As String
            Get
                Return ResourceManager.GetString("IDS_146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_147() As String
            Get
                Return ResourceManager.GetString("IDS_147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_148() As String
            Get
                Return ResourceManager.GetString("IDS_148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_149() As String
            Get
                Return ResourceManager.GetString("IDS_149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_15() As String
            Get
                Return ResourceManager.GetString("IDS_15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_150() As String
            Get
                Return ResourceManager.GetString("IDS_150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_151() As String
            Get
                Return ResourceManager.GetString("IDS_151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_152() As String
            Get
                Return ResourceManager.GetString("IDS_152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_153() As String
            Get
                Return ResourceManager.GetString("IDS_153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_154() As String
            Get
                Return ResourceManager.GetString("IDS_154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_155() As String
            Get
                Return ResourceManager.GetString("IDS_155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_156() As String
            Get
                Return ResourceManager.GetString("IDS_156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_157() As String
            Get
                Return ResourceManager.GetString("IDS_157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_158() As String
            Get
                Return ResourceManager.GetString("IDS_158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_159() As String
            Get
                Return ResourceManager.GetString("IDS_159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_16() As String
            Get
                Return ResourceManager.GetString("IDS_16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_160() As String
            Get
                Return ResourceManager.GetString("IDS_160", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_161() As String
            Get
                Return ResourceManager.GetString("IDS_161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_162() As String
            Get
                Return ResourceManager.GetString("IDS_162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_163() As String
            Get
                Return ResourceManager.GetString("IDS_163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_164() As String
            Get
                Return ResourceManager.GetString("IDS_164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_165() As String
            Get
                Return ResourceManager.GetString("IDS_165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_166() As String
            Get
                Return ResourceManager.GetString("IDS_166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_167() As String
            Get
                Return ResourceManager.GetString("IDS_167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_168() As String
            Get
                Return ResourceManager.GetString("IDS_168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_169() As String
            Get
                Return ResourceManager.GetString("IDS_169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_17() As String
            Get
                Return ResourceManager.GetString("IDS_17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_170() As String
            Get
                Return ResourceManager.GetString("IDS_170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_171() As String
            Get
                Return ResourceManager.GetString("IDS_171", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_172() As String
            Get
                Return ResourceManager.GetString("IDS_172", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_173() As String
            Get
                Return ResourceManager.GetString("IDS_173", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_174() As String
            Get
                Return ResourceManager.GetString("IDS_174", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_175() As String
            Get
                Return ResourceManager.GetString("IDS_175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_176() As String
            Get
                Return ResourceManager.GetString("IDS_176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_177() As String
            Get
                Return ResourceManager.GetString("IDS_177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_178() As String
            Get
                Return ResourceManager.GetString("IDS_178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_179() As String
            Get
                Return ResourceManager.GetString("IDS_179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_18() As String
            Get
                Return ResourceManager.GetString("IDS_18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_180() As String
            Get
                Return ResourceManager.GetString("IDS_180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_181() As String
            Get
                Return ResourceManager.GetString("IDS_181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_182() As String
            Get
                Return ResourceManager.GetString("IDS_182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_183() As String
            Get
                Return ResourceManager.GetString("IDS_183", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_184() As String
            Get
                Return ResourceManager.GetString("IDS_184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_185() As String
            Get
                Return ResourceManager.GetString("IDS_185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_186() As String
            Get
                Return ResourceManager.GetString("IDS_186", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_187() As String
            Get
                Return ResourceManager.GetString("IDS_187", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_188() As String
            Get
                Return ResourceManager.GetString("IDS_188", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_189() As String
            Get
                Return ResourceManager.GetString("IDS_189", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_19() As String
            Get
                Return ResourceManager.GetString("IDS_19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_190() As String
            Get
                Return ResourceManager.GetString("IDS_190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_191() As String
            Get
                Return ResourceManager.GetString("IDS_191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_192() As String
            Get
                Return ResourceManager.GetString("IDS_192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_193() As String
            Get
                Return ResourceManager.GetString("IDS_193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_194() As String
            Get
                Return ResourceManager.GetString("IDS_194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_195() As String
            Get
                Return ResourceManager.GetString("IDS_195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_197() As String
            Get
                Return ResourceManager.GetString("IDS_197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_198() As String
            Get
                Return ResourceManager.GetString("IDS_198", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_199() As String
            Get
                Return ResourceManager.GetString("IDS_199", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_2() As String
            Get
                Return ResourceManager.GetString("IDS_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_20() As String
            Get
                Return ResourceManager.GetString("IDS_20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_200() As String
            Get
                Return ResourceManager.GetString("IDS_200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_201() As String
            Get
                Return ResourceManager.GetString("IDS_201", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_202() As String
            Get
                Return ResourceManager.GetString("IDS_202", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_203() As String
            Get
                Return ResourceManager.GetString("IDS_203", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_204() As String
            Get
                Return ResourceManager.GetString("IDS_204", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_205() As String
            Get
                Return ResourceManager.GetString("IDS_205", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_206() As String
            Get
                Return ResourceManager.GetString("IDS_206", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_207() As String
            Get
                Return ResourceManager.GetString("IDS_207", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_208() As String
            Get
                Return ResourceManager.GetString("IDS_208", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_209() As String
            Get
                Return ResourceManager.GetString("IDS_209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_21() As String
            Get
                Return ResourceManager.GetString("IDS_21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_210() As String
            Get
                Return ResourceManager.GetString("IDS_210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_211() As String
            Get
                Return ResourceManager.GetString("IDS_211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_212() As String
            Get
                Return ResourceManager.GetString("IDS_212", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_213() As String
            Get
                Return ResourceManager.GetString("IDS_213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_214() As String
            Get
                Return ResourceManager.GetString("IDS_214", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_215() As String
            Get
                Return ResourceManager.GetString("IDS_215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_216() As String
            Get
                Return ResourceManager.GetString("IDS_216", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_217() As String
            Get
                Return ResourceManager.GetString("IDS_217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_218() As String
            Get
                Return ResourceManager.GetString("IDS_218", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_219() As String
            Get
                Return ResourceManager.GetString("IDS_219", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_22() As String
            Get
                Return ResourceManager.GetString("IDS_22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_220() As String
            Get
                Return ResourceManager.GetString("IDS_220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_221() As String
            Get
                Return ResourceManager.GetString("IDS_221", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_222() As String
            Get
                Return ResourceManager.GetString("IDS_222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_223() As String
            Get
                Return ResourceManager.GetString("IDS_223", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_224() As String
            Get
                Return ResourceManager.GetString("IDS_224", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_225() As String
            Get
                Return ResourceManager.GetString("IDS_225", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_226() As String
            Get
                Return ResourceManager.GetString("IDS_226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_227() As String
            Get
                Return ResourceManager.GetString("IDS_227", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_228() As String
            Get
                Return ResourceManager.GetString("IDS_228", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_229() As String
            Get
                Return ResourceManager.GetString("IDS_229", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_23() As String
            Get
                Return ResourceManager.GetString("IDS_23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_230() As String
            Get
                Return ResourceManager.GetString("IDS_230", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_231() As String
            Get
                Return ResourceManager.GetString("IDS_231", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_232() As String
            Get
                Return ResourceManager.GetString("IDS_232", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_234() As String
            Get
                Return ResourceManager.GetString("IDS_234", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_235() As String
            Get
                Return ResourceManager.GetString("IDS_235", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_236() As String
            Get
                Return ResourceManager.GetString("IDS_236", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_237() As String
            Get
                Return ResourceManager.GetString("IDS_237", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_238() As String
            Get
                Return ResourceManager.GetString("IDS_238", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_239() As String
            Get
                Return ResourceManager.GetString("IDS_239", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_24() As String
            Get
                Return ResourceManager.GetString("IDS_24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_240() As String
            Get
                Return ResourceManager.GetString("IDS_240", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_241() As String
            Get
                Return ResourceManager.GetString("IDS_241", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_242() As String
            Get
                Return ResourceManager.GetString("IDS_242", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDS_243() As String
            Get
                Return ResourceManager.GetString("IDS_243", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
