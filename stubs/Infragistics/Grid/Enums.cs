// Stand-in for the grid's settings enums (Infragistics.Win.UltraWinGrid), with the values the
// parts use; numbers the parts pass as plain integers are kept where their meaning shows.
using System;

namespace Infragistics.Win.UltraWinGrid
{
    public enum ViewStyle { SingleBand = 0, MultiBand = 1 }
    public enum ViewStyleBand { Vertical = 0, Horizontal = 1, OutlookGroupBy = 2, Basic = 3 }
    public enum SelectType { Default = 0, None = 1, Single = 2, Extended = 3, SingleAutoDrag = 4, ExtendedAutoDrag = 5 }
    public enum SortIndicator { Default = 0, None = 1, Ascending = 2, Descending = 3, Disabled = 4 }
    public enum CellClickAction { Default = 0, Edit = 1, RowSelect = 2, CellSelect = 3, EditAndSelectText = 4 }
    public enum Activation { AllowEdit = 0, ActivateOnly = 1, NoEdit = 2, Disabled = 3 }
    public enum ExcludeFromColumnChooser { Default = 0, True = 1, False = 2 }
    public enum AllowColMoving { Default = 0, NotAllowed = 1, WithinBand = 2, WithinGroup = 3, Yes = 4 }
    public enum AllowColSwapping { Default = 0, NotAllowed = 1, WithinBand = 2, WithinGroup = 3 }
    public enum AllowColSizing { Default = 0, None = 1, Free = 2, Synchronized = 3 }
    public enum AllowAddNew { Default = 0, No = 1, Yes = 2, TabRepeat = 3, KeepRowsOnTop = 4, FixedAddRowOnTop = 5, FixedAddRowOnBottom = 6, TemplateOnBottom = 7, TemplateOnTop = 8 }
    public enum AllowGroupMoving { Default = 0, NotAllowed = 1, WithinBand = 2 }
    public enum AllowGroupSwapping { Default = 0, NotAllowed = 1, WithinBand = 2 }
    public enum AllowMultiCellOperation { Default = 0, None = 1, All = 2 }
    public enum ColumnAutoSizeMode { Default = 0, None = 1, VisibleRows = 2, SiblingRowsOnly = 3, AllRowsInBand = 4 }
    public enum HeaderClickAction { Default = 0, Select = 1, SortSingle = 2, SortMulti = 3, ExternalSortSingle = 4, ExternalSortMulti = 5 }
    public enum AutoFitStyle { None = 0, ResizeAllColumns = 1, ExtendLastColumn = 2 }
    public enum ScrollStyle { Default = 0, Deferred = 1, Immediate = 2 }
    public enum ScrollBounds { ScrollToLastItem = 0, ScrollToFill = 1 }
    public enum RowConnectorStyle { Default = 0, None = 1, Dotted = 2, Dashed = 3, Solid = 4, Inset = 5, Raised = 6 }
    public enum PerformAutoSizeType { None = 0, VisibleRows = 1, AllRowsInBand = 2 }
    public enum FixedRowIndicator { Default = 0, None = 1, Button = 2 }
    public enum FilterUIType { Default = 0, HeaderIcons = 1, FilterRow = 2 }
    public enum EmptyRowStyle { AlignWithDataRows = 0, ExtendFirstCell = 1, HideRowSelector = 2, PrefixWithEmptyCell = 3 }
    public enum TabNavigation { NextCell = 0, NextControl = 1, NextControlOnLastCell = 2 }
    public enum UpdateMode { OnRowChange = 0, OnCellChange = 1, OnUpdate = 2, OnRowChangeOrLostFocus = 3, OnCellChangeOrLostFocus = 4 }
    public enum TipStyle { Default = 0, Show = 1, Hide = 2 }
    public enum RowSelectorHeaderStyle { Default = 0, None = 1, SeparateElement = 2, ExtendFirstColumn = 3, ColumnChooserButton = 4 }
    public enum Nullable { Automatic = 0, Null = 1, EmptyString = 2, Nothing = 3, Disallow = 4 }
    public enum ButtonDisplayStyle { Default = 0, OnMouseEnter = 1, Always = 2, OnCellActivate = 3, OnRowActivate = 4 }
    [Flags] public enum GridRowType { DataRow = 1, GroupByRow = 2 }
    public enum RefreshRow { RefreshDisplay = 0, FireInitializeRow = 1, ReloadData = 2 }
    public enum ColumnStyle { Default = 0, Edit = 1, EditButton = 2, CheckBox = 3, DropDown = 4, DropDownList = 5, DropDownValidate = 6, Button = 7, DropDownCalendar = 8, Date = 9, Image = 10 }
    public enum FilterComparisionOperator { Equals = 0, NotEquals = 1, LessThan = 2, LessThanOrEqualTo = 3, GreaterThan = 4, GreaterThanOrEqualTo = 5, Like = 6, Match = 7, NotLike = 8, DoesNotMatch = 9, StartsWith = 10, Contains = 11, EndsWith = 12, DoesNotStartWith = 13, DoesNotContain = 14, DoesNotEndWith = 15 }
    public enum FilterLogicalOperator { And = 0, Or = 1 }
    public enum RowScrollAction { LineUp = 0, LineDown = 1, PageUp = 2, PageDown = 3, Top = 6, Bottom = 7 }
    public enum ColScrollAction { LineLeft = 0, LineRight = 1, PageLeft = 2, PageRight = 3, Left = 6, Right = 7 }
    [Flags] public enum PropertyCategories { None = 0, All = -1 }
    public enum PosChanged { Moved = 0, Sized = 1, Swapped = 2, HiddenStateChanged = 3 }
    public enum UltraGridAction
    {
        EnterEditMode = 0, ExitEditMode = 1, CommitRow = 2, NextCell = 3, PrevCell = 4, NextCellByTab = 5, PrevCellByTab = 6,
        AboveCell = 7, BelowCell = 8, NextRow = 9, PrevRow = 10, FirstRowInGrid = 11, LastRowInGrid = 12, ToggleCheckbox = 13,
        UndoCell = 14, UndoRow = 15, DeleteRows = 16, ToggleEditMode = 17, EnterEditModeAndDropdown = 18, CloseDropdown = 19,
        ExpandRow = 20, CollapseRow = 21, FirstCellInRow = 22, LastCellInRow = 23, ActivateCell = 24,
    }
    [Flags] public enum UltraGridState
    {
        None = 0, InEdit = 1, Cell = 2, Row = 4, CellFirst = 8, CellLast = 16, FirstRowInGrid = 32, LastRowInGrid = 64, GroupByRow = 128, IsCheckbox = 256, HasDropdown = 512, IsDroppedDown = 1024,
    }
}

namespace Infragistics.Win
{
    [Flags] public enum SpecialKeys { None = 0, Shift = 1, Ctrl = 2, Alt = 4, All = 7, AltCtrl = 6, ShiftCtrl = 3, ShiftAlt = 5 }
}
