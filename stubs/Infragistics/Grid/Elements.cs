// Stand-in for the grid's UI elements (Infragistics.Win.UltraWinGrid): the element tree the grid
// builds from what its DataGridView shows, for hit tests, draw filters and creation filters.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>The element of the whole grid.</summary>
    public class UltraGridUIElement : ControlUIElementBase
    {
        internal UltraGridUIElement(UltraGrid grid) : base(grid) { PaintedByHost = true; FilterSource = () => grid.DrawFilter; }
        public UltraGrid Grid { get { return (UltraGrid)Control; } }
        /// <summary>A creation filter built the children itself; the grid shows only those.</summary>
        internal bool TakenOver;
    }

    /// <summary>The area of headers and rows.</summary>
    public class DataAreaUIElement : UIElement
    {
        internal DataAreaUIElement(UIElement parent) : base(parent) { PaintedByHost = true; }
    }

    /// <summary>The area above the rows that holds the group-by columns.</summary>
    public class GroupByBoxUIElement : UIElement
    {
        internal GroupByBoxUIElement(UIElement parent) : base(parent) { PaintedByHost = true; }
    }

    /// <summary>The header of a column.</summary>
    public class HeaderUIElement : UIElement
    {
        internal HeaderUIElement(UIElement parent, ColumnHeader header) : base(parent) { Header = header; PaintedByHost = true; }
        public ColumnHeader Header { get; private set; }
        protected override object[] ContextObjects { get { return new object[] { Header, Header.Column, Header.Band }; } }
    }

    /// <summary>A data row.</summary>
    public class RowUIElement : UIElement
    {
        internal RowUIElement(UIElement parent, UltraGridRow row) : base(parent) { Row = row; PaintedByHost = true; }
        public UltraGridRow Row { get; private set; }
        protected override object[] ContextObjects { get { return new object[] { Row, Row.Band }; } }
    }

    /// <summary>The selector at the left of a row.</summary>
    public class RowSelectorUIElement : UIElement
    {
        internal RowSelectorUIElement(UIElement parent, UltraGridRow row) : base(parent) { Row = row; PaintedByHost = true; }
        public UltraGridRow Row { get; private set; }
        protected override object[] ContextObjects { get { return new object[] { Row, Row.Band }; } }
    }

    /// <summary>A cell of a data row.</summary>
    public class CellUIElement : UIElement
    {
        internal CellUIElement(UIElement parent, UltraGridCell cell) : base(parent) { Cell = cell; PaintedByHost = true; }
        public UltraGridCell Cell { get; private set; }
        public UltraGridRow Row { get { return Cell.Row; } }
        public UltraGridColumn Column { get { return Cell.Column; } }
        protected override object[] ContextObjects { get { return new object[] { Cell, Cell.Column, Cell.Row, Cell.Column.Band }; } }
    }

    /// <summary>A group-by row.</summary>
    public class GroupByRowUIElement : UIElement
    {
        internal GroupByRowUIElement(UIElement parent, UltraGridGroupByRow row) : base(parent) { GroupByRow = row; PaintedByHost = true; }
        public UltraGridGroupByRow GroupByRow { get; private set; }
        protected override object[] ContextObjects { get { return new object[] { GroupByRow, GroupByRow.Band }; } }
    }

    /// <summary>The description text of a group-by row.</summary>
    public class GroupByRowDescriptionUIElement : UIElement
    {
        internal GroupByRowDescriptionUIElement(UIElement parent, UltraGridGroupByRow row) : base(parent) { GroupByRow = row; PaintedByHost = true; }
        public UltraGridGroupByRow GroupByRow { get; private set; }
        protected override object[] ContextObjects { get { return new object[] { GroupByRow }; } }
    }
}
