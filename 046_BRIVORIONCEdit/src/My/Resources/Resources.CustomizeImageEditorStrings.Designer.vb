Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property CustomizeDlgTooltipCreateNewTool() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgTooltipCreateNewTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDlgTooltipDeleteTool() As String
            Get
                Return ResourceManager.GetString("CustomizeDlgTooltipDeleteTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDuplicateToolbarMessage() As String
            Get
                Return ResourceManager.GetString("CustomizeDuplicateToolbarMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDuplicateToolbarTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDuplicateToolbarTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDuplicateToolMessage() As String
            Get
                Return ResourceManager.GetString("CustomizeDuplicateToolMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeDuplicateToolTitle() As String
            Get
                Return ResourceManager.GetString("CustomizeDuplicateToolTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeEmptyCategoryLiteral() As String
            Get
                Return ResourceManager.GetString("CustomizeEmptyCategoryLiteral", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Actions() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Actions", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Brush_Sizes() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Brush_Sizes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Eraser_Brush_Size() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Eraser_Brush_Size", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_File() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_File", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Format() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Format", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Gradient_Styles() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Gradient_Styles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Menus() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Menus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Move_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Move_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Palette() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Palette", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Text_Tools() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Text_Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_Tools() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_Tools", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Category_View() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Category_View", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_PositionFormat() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_PositionFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_RgbFormat() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_RgbFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_SaveChanges() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_SaveChanges", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_SizeFormat() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_SizeFormat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Title() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Title", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Title_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Title_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_16_Colors() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_16_Colors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_16_Colors_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_16_Colors_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_BackColor() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_BackColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_BackColor_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_BackColor_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Bold() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Bold", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Bold_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Bold_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_BrushSize() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_BrushSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_BrushSize_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_BrushSize_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Capture_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Capture_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Capture_Image_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Capture_Image_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ChooseHotSpotTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ChooseHotSpotTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ChooseHotSpotTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ChooseHotSpotTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Clear_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Clear_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Clear_Image_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Clear_Image_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ColorSelectTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ColorSelectTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ColorSelectTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ColorSelectTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Copy() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Copy", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Copy_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Copy_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Cut() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Cut", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Cut_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Cut_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawAirbrushTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawAirbrushTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawAirbrushTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawAirbrushTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawArcTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawArcTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawArcTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawArcTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawBrushTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawBrushTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawBrushTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawBrushTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawEllipseOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawEllipseOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawEllipseOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawEllipseOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledEllipseTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledEllipseTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledEllipseTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledEllipseTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledEllipseWithOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledEllipseWithOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledEllipseWithOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledEllipseWithOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRectangleTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRectangleTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRectangleTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRectangleTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRectangleWithOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRectangleWithOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRectangleWithOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRectangleWithOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRoundRectangleTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRoundRectangleTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRoundRectangleTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRoundRectangleTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRoundRectangleWithOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRoundRectangleWithOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawFilledRoundRectangleWithOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawFilledRoundRectangleWithOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawLineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawLineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawLineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawLineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawPointTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawPointTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawPointTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawPointTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawRectangleOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawRectangleOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawRectangleOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawRectangleOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawRoundRectangleOutlineTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawRoundRectangleOutlineTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawRoundRectangleOutlineTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawRoundRectangleOutlineTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawTextTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawTextTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_DrawTextTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_DrawTextTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Edit() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Edit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Edit_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Edit_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Edit1() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Edit1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Ellipse_Types() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Ellipse_Types", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Ellipse_Types_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Ellipse_Types_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeLarge() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeLarge_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeLarge_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeMedium() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeMedium", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeMedium_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeMedium_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeSmall() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeSmall", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeSmall_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeSmall_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeXLarge() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeXLarge", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseBrushSizeXLarge_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseBrushSizeXLarge_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseColor() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseColor_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseColor_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Eraser() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Eraser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Eraser_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Eraser_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraserSize() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraserSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraserSize_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraserSize_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_EraseTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_EraseTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Exit() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Exit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Exit_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Exit_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_File() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_File", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_File_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_File_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FillTool() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FillTool", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FillTool_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FillTool_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FlipHorizontal() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FlipHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FlipHorizontal_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FlipHorizontal_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FlipVertical() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FlipVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FlipVertical_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FlipVertical_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Font_Size() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Font_Size", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Font_Size_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Font_Size_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FontName() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FontName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_FontName_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_FontName_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ForeColor() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ForeColor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_ForeColor_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_ForeColor_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientBackwardDiagonal() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientBackwardDiagonal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientBackwardDiagonal_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientBackwardDiagonal_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientCircular() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientCircular", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientCircular_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientCircular_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientElliptical() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientElliptical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientElliptical_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientElliptical_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientForwardDiagonal() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientForwardDiagonal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientForwardDiagonal_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientForwardDiagonal_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientHorizontal() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientHorizontal_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientHorizontal_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientHorizontalBump() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientHorizontalBump", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientHorizontalBump_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientHorizontalBump_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientRectangular() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientRectangular", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientRectangular_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientRectangular_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientStyle() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientStyle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientStyle_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientStyle_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientVertical() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientVertical", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientVertical_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientVertical_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientVerticalBump() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientVerticalBump", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_GradientVerticalBump_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_GradientVerticalBump_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Gray_Scale() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Gray_Scale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Gray_Scale_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Gray_Scale_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_HSL_Colors() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_HSL_Colors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_HSL_Colors_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_HSL_Colors_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Image() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Image", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Image_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Image_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Image_Size() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Image_Size", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Image_Size_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Image_Size_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Invert_Colors() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Invert_Colors", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Invert_Colors_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Invert_Colors_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Italic() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Italic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Italic_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Italic_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_LargeCircleBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_LargeCircleBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_LargeCircleBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_LargeCircleBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_LargeSquareBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_LargeSquareBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_LargeSquareBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_LargeSquareBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_MediumCircleBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_MediumCircleBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_MediumCircleBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_MediumCircleBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_MediumSquareBrush() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_MediumSquareBrush", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_MediumSquareBrush_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_MediumSquareBrush_AccessibleDescription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Down() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Down", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CustomizeImg_Tool_Move_Down_AccessibleDescription() As String
            Get
                Return ResourceManager.GetString("CustomizeImg_Tool_Move_Down_AccessibleDescription", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
