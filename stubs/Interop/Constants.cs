// Stand-in for the CAM host's API (namespace EspritConstants): the enums, structs and small
// interfaces that the interop folders and the parts use. Enum values the code does not fix are
// numbered in declaration order.
using System;
using System.Runtime.InteropServices;

namespace EspritConstants
{
    public interface IClone
    {
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Clone();
    }

    // A name and a number, as the host hands out lists of enumeration items.
    [StructLayout(LayoutKind.Sequential, Pack = 8)]
    public struct ENUMPAIR
    {
        [MarshalAs(UnmanagedType.BStr)]
        public string Name;
        public int Value;
    }

    public enum espArrowType { espArrowNone, espArrowOpen, espArrowClosed, espArrowFilled }
    public enum espBorderConnection { espBorderConnectionNone }
    public enum espClockDirection { espClockwise, espCounterClockwise }
    public enum espCollinearAxisMode { espCollinearAxisNone }
    public enum espCurveApproximationType { espCurveApproximationNone }
    public enum espCurveFromSurfaceType { espCurveFromSurfaceNone }
    public enum espCutSettingsType { espCutSettingsNone }
    public enum espExtremityType { espExtremityStart, espExtremityEnd }
    public enum espFileOpenRetVal { espFileOpenOk, espFileOpenCancel }
    public enum espFileType { espFileTypeNone }
    public enum espFreeFormElementType { espFreeFormElementNone }
    public enum espGraphicObjectReturnType { espGraphicObjectReturnNone }
    public enum espGraphicObjectType { espUnknown }
    public enum espGuiReturnVal { espGuiOk, espGuiCancel }
    public enum espImageFormatType { espImageFormatNone }
    public enum espLineType { espSolid, espDashed, espDotted }
    public enum espLineWeight { espThin, espMedium, espThick }
    public enum espLookAheadMode { espLookAheadNone }
    public enum espMachiningMode { espMachiningModeNone }
    public enum espNCCodeType { espNCCodeNone }
    public enum espOffsetSide { espOffsetLeft, espOffsetRight }
    public enum espParametricCuttingDirection { espParametricU, espParametricV }
    public enum espPocketType { espPocketNone }
    public enum espPropertyType { espPropertyNone }
    public enum espPtopOptimizeType { espPtopOptimizeNone }
    public enum espRefreshType { espRefreshAll }
    public enum espReorderEdmStrategy { espReorderEdmNone }
    public enum espRotarySolutionType { espRotarySolutionNone }
    public enum espSharpCornerMode { espSharpCornerNone }
    public enum espSimSectionStockType { espSimSectionStockNone }
    public enum espSimSolidType { espSimSolidNone }
    public enum espSortType { espSortNone }
    public enum espStartEndContinuity { espStartEndContinuityNone }
    public enum espStockAutomationState { espStockAutomationOff }
    public enum espSyncPlacement { espSyncPlacementNone }
    public enum espTechEditType { espTechEditNone }
    public enum espTechnologyPictureType { espTechnologyPictureNone }
    public enum espToolBarControl { espToolBarButton }
    public enum espToolBarPosition { espToolBarTop }
    public enum espToolPathItemType { espToolPathItemNone }
    public enum espTurningProfileLocationType { espTurningProfileLocationNone }
    public enum espTurningProfileType { espTurningProfileNone }
    public enum espUnitType { espInch, espMetric }
    public enum espView { espViewNone }
    public enum espViewMaskType { espViewMaskNone }
    public enum espWindowArrangement { espWindowCascade }
    public enum espWireFrameElementType { espWireFrameElementNone }
    public enum cyberioItemMenuCommand { cyberioItemMenuNone }
    public enum cyberioPageMenuCommand { cyberioPageMenuNone }
    public enum espAlignPlaneMode { espAlignPlaneNone }
}
