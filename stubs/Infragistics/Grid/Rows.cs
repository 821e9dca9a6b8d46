// Stand-in for the grid's row model (Infragistics.Win.UltraWinGrid): rows over the bound list's
// objects, their cells, group-by rows, child bands, the selection and the scroll regions.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>A row of the grid: one object of the bound list (or a group of rows, for a group-by row).</summary>
    public class UltraGridRow
    {
        internal UltraGrid Grid;
        internal RowsCollection ParentCollection;
        private object listObject;
        private CellsCollection cells;
        private ChildBandsCollection childBands;
        private bool hidden, expanded;
        private int height;
        private Appearance appearance, cellAppearance;
        internal bool DataChangedFlag;

        internal UltraGridRow(UltraGrid grid, UltraGridBand band, object listObject)
        {
            Grid = grid; Band = band; this.listObject = listObject;
        }

        public UltraGridBand Band { get; internal set; }
        /// <summary>The object of the bound list this row shows.</summary>
        public object ListObject { get { return listObject; } }
        internal void SetListObject(object o) { listObject = o; }
        public int ListIndex { get; internal set; }
        /// <summary>The position of the row in its rows collection (sorted order).</summary>
        public int Index { get { return ParentCollection == null ? -1 : ParentCollection.IndexOf(this); } }
        /// <summary>The position of the row among the rows shown, or -1.</summary>
        public int VisibleIndex { get { return Grid == null ? -1 : Grid.DisplayIndexOf(this); } }
        public virtual bool IsGroupByRow { get { return false; } }
        public bool IsDataRow { get { return !IsGroupByRow; } }
        /// <summary>
        /// Always false in this stub; in Infragistics it is true for a row the user is adding.
        /// </summary>
        public bool IsAddRow { get { return false; } }
        /// <summary>
        /// Always false in this stub; in Infragistics it is true for the template add row.
        /// </summary>
        public bool IsTemplateAddRow { get { return false; } }
        public bool IsFilteredOut { get { return IsDataRow && Grid != null && !Grid.PassesFilters(this); } }
        public UltraGridRow ParentRow { get { return ParentCollection == null ? null : ParentCollection.ParentRow; } }
        public UltraGridRow ParentDataRow
        {
            get { var p = ParentRow; while (p != null && p.IsGroupByRow) p = p.ParentRow; return p; }
        }
        public object Tag { get; set; }
        public string Description { get; set; }
        public bool DataChanged { get { return DataChangedFlag; } }

        public virtual CellsCollection Cells { get { return cells ?? (cells = new CellsCollection(this)); } }

        /// <summary>The child bands of the row with their rows (Nothing when the band has none).</summary>
        public ChildBandsCollection ChildBands
        {
            get
            {
                if (Grid == null) return null;
                // A group-by row's one child band holds the rows of its group (the tool tab walks
                // the rows of its turret groups so).
                if (IsGroupByRow) return new ChildBandsCollection(new UltraGridChildBand(this, Band, ((UltraGridGroupByRow)this).Rows));
                if (childBands == null)
                {
                    var child = Grid.ChildBandsOf(Band);
                    if (child.Count == 0) return null;
                    childBands = new ChildBandsCollection(this, child);
                }
                return childBands;
            }
        }
        internal ChildBandsCollection ChildBandsIfCreated { get { return childBands; } }
        internal void ResetChildBands() { childBands = null; }

        public bool HasChild() { return HasChild(false); }
        public bool HasChild(bool includeHidden)
        {
            if (IsGroupByRow) return ((UltraGridGroupByRow)this).Rows.Count > 0;
            var cb = ChildBands;
            if (cb == null) return false;
            foreach (UltraGridChildBand b in cb) if (b.Rows.Count > 0 && (includeHidden || !b.Band.Hidden)) return true;
            return false;
        }

        public bool Hidden { get { return hidden; } set { if (hidden == value) return; hidden = value; if (Grid != null) Grid.OnRowsChanged(); } }
        public bool Expanded
        {
            get { return expanded; }
            set
            {
                if (expanded == value) return;
                expanded = value;
                if (value && ParentRow != null) ParentRow.Expanded = true;
                if (Grid != null) Grid.OnRowsChanged();
            }
        }
        internal void SetExpanded(bool v) { expanded = v; }
        public void ExpandAll() { SetExpandedDeep(this, true); if (Grid != null) Grid.OnRowsChanged(); }
        public void CollapseAll() { SetExpandedDeep(this, false); if (Grid != null) Grid.OnRowsChanged(); }
        internal static void SetExpandedDeep(UltraGridRow r, bool v)
        {
            r.expanded = v;
            if (r.IsGroupByRow) foreach (UltraGridRow c in ((UltraGridGroupByRow)r).Rows) SetExpandedDeep(c, v);
            else if (r.childBands != null || v)
            {
                var cb = r.ChildBands;
                if (cb != null) foreach (UltraGridChildBand b in cb) foreach (UltraGridRow c in b.Rows) SetExpandedDeep(c, v);
            }
        }

        public int Height
        {
            get { return height > 0 ? height : Grid == null ? 20 : Grid.RowHeightOf(this); }
            set { height = value; if (Grid != null) Grid.OnRowsChanged(); }
        }
        internal int HeightSet { get { return height; } }

        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; Invalidate(); } }
        public Appearance CellAppearance { get { return cellAppearance ?? (cellAppearance = new Appearance()); } set { cellAppearance = value; Invalidate(); } }
        internal Appearance AppearanceIfSet { get { return appearance; } }
        internal Appearance CellAppearanceIfSet { get { return cellAppearance; } }

        public bool Selected
        {
            get { return Grid != null && Grid.Selected.Rows.Contains(this); }
            set
            {
                if (Grid == null || Selected == value) return;
                if (value) Grid.Selected.Rows.Add(this); else Grid.Selected.Rows.Remove(this);
            }
        }

        public bool Activated { get { return Grid != null && Grid.ActiveRow == this; } }
        public bool IsActiveRow { get { return Activated; } }
        public bool Activate() { if (Grid == null) return false; Grid.ActiveRow = this; return Grid.ActiveRow == this; }

        /// <summary>The cell value of the column for this row.</summary>
        public object GetCellValue(UltraGridColumn column) { return Cells[column].Value; }
        public bool HasCell(string key) { return !IsGroupByRow && Band.Columns.Exists(key); }
        public bool HasCell(UltraGridColumn column) { return !IsGroupByRow && column != null && column.Band == Band; }
        public object GetCellValue(string key) { return Cells[key].Value; }
        public string GetCellText(UltraGridColumn column) { return Cells[column].Text; }

        /// <summary>Ends a pending edit of the row's object (commits it to the list).</summary>
        public bool Update()
        {
            var drv = listObject as DataRowView;
            try
            {
                if (drv != null) { if (drv.IsEdit || drv.IsNew) drv.EndEdit(); }
                else { var eo = listObject as IEditableObject; if (eo != null) eo.EndEdit(); }
            }
            catch (Exception ex) { if (Grid != null && Grid.RaiseDataError(ex, this)) throw; return false; }
            bool changed = DataChangedFlag;
            DataChangedFlag = false;
            if (changed && Grid != null) Grid.RaiseAfterRowUpdate(this);
            return true;
        }

        public void CancelUpdate()
        {
            var drv = listObject as DataRowView;
            if (drv != null) drv.CancelEdit();
            else { var eo = listObject as IEditableObject; if (eo != null) eo.CancelEdit(); }
            DataChangedFlag = false;
            Invalidate();
        }

        /// <summary>Removes the row's object from the bound list.</summary>
        public bool Delete() { return Delete(true); }
        public bool Delete(bool displayPrompt)
        {
            if (Grid == null) return false;
            return Grid.DeleteRows(new[] { this }, displayPrompt);
        }

        public void Refresh() { Refresh(RefreshRow.RefreshDisplay); }
        public void Refresh(RefreshRow action)
        {
            if (Grid == null) return;
            if (action == RefreshRow.ReloadData) { childBands = null; Grid.OnRowsChanged(); }
            if (action != RefreshRow.RefreshDisplay) Grid.FireInitializeRow(this, true);
            Invalidate();
        }

        /// <summary>Moves the row to its place in the sort order after its values changed.</summary>
        public void RefreshSortPosition() { if (Grid != null) Grid.OnLayoutChanged(Change.Sort); }

        /// <summary>The element that shows the row now, or Nothing when it is scrolled out of view.</summary>
        public RowUIElement GetUIElement() { return GetUIElement(null); }
        /// <summary>
        /// The region argument is ignored here; in Infragistics the element is looked up in that
        /// row scroll region.
        /// </summary>
        public RowUIElement GetUIElement(RowScrollRegion region)
        {
            if (Grid == null) return null;
            var root = Grid.GetRootElement();
            return (RowUIElement)root.GetDescendant(typeof(RowUIElement), this);
        }
        /// <summary>
        /// The column region is ignored too; Infragistics looks up the element in that pair of
        /// scroll regions.
        /// </summary>
        public RowUIElement GetUIElement(RowScrollRegion region, ColScrollRegion colRegion) { return GetUIElement(region); }

        internal void Invalidate() { if (Grid != null) Grid.InvalidateRow(this); }

        public UltraGridRow GetSibling(SiblingRow sibling)
        {
            if (ParentCollection == null) return null;
            int i = ParentCollection.IndexOf(this);
            switch (sibling)
            {
                case SiblingRow.First: return ParentCollection.Count > 0 ? ParentCollection[0] : null;
                case SiblingRow.Last: return ParentCollection.Count > 0 ? ParentCollection[ParentCollection.Count - 1] : null;
                case SiblingRow.Next: return i + 1 < ParentCollection.Count ? ParentCollection[i + 1] : null;
                case SiblingRow.Previous: return i > 0 ? ParentCollection[i - 1] : null;
            }
            return null;
        }

        public override string ToString() { return listObject == null ? base.ToString() : listObject.ToString(); }
    }

    public enum SiblingRow { First = 0, Last = 1, Next = 2, Previous = 3 }

    /// <summary>A row that stands for the rows sharing one value of a group-by column.</summary>
    public class UltraGridGroupByRow : UltraGridRow
    {
        private readonly RowsCollection rows;
        internal UltraGridGroupByRow(UltraGrid grid, UltraGridBand band, UltraGridColumn column, object value)
            : base(grid, band, null)
        {
            Column = column; Value = value;
            rows = new RowsCollection(grid, band, this);
        }
        public UltraGridColumn Column { get; private set; }
        public object Value { get; internal set; }
        public override bool IsGroupByRow { get { return true; } }
        public RowsCollection Rows { get { return rows; } }
        public string ValueAsDisplayText
        {
            get
            {
                if (Column != null && Column.ValueList != null) { var t = Column.ValueList.GetText(Value); if (t != null) return t; }
                return UltraGridCell.FormatValue(Value, Column);
            }
        }
        public override CellsCollection Cells { get { return null; } }

        /// <summary>The text shown: the band's mask with [caption], [value] and [count] filled in.</summary>
        public string DescriptionText
        {
            get
            {
                if (!string.IsNullOrEmpty(Description)) return Description;
                int count = rows.DataRowCount;
                string mask = Band.GroupByRowDescriptionMask;
                if (string.IsNullOrEmpty(mask)) mask = "[caption] : [value] ([count] " + (count == 1 ? "item" : "items") + ")";
                return mask.Replace("[caption]", Column == null ? "" : Column.Header.Caption)
                           .Replace("[value]", ValueAsDisplayText)
                           .Replace("[count]", count.ToString(CultureInfo.CurrentCulture));
            }
        }
    }

    /// <summary>A child band of a row and the rows the row has in it.</summary>
    public class UltraGridChildBand
    {
        private RowsCollection rows;
        private readonly UltraGridRow parentRow;
        internal UltraGridChildBand(UltraGridRow parentRow, UltraGridBand band) { this.parentRow = parentRow; Band = band; }
        internal UltraGridChildBand(UltraGridRow parentRow, UltraGridBand band, RowsCollection rows) : this(parentRow, band) { this.rows = rows; }
        public UltraGridBand Band { get; private set; }
        public UltraGridRow ParentRow { get { return parentRow; } }
        public string Key { get { return Band.Key; } }
        public RowsCollection Rows
        {
            get
            {
                if (rows == null)
                {
                    rows = new RowsCollection(parentRow.Grid, Band, parentRow);
                    IList list = null;
                    try { list = Band.RelationProperty == null ? null : UltraGrid.AsList(Band.RelationProperty.GetValue(parentRow.ListObject)); }
                    catch (Exception) { }
                    rows.Load(list);
                }
                return rows;
            }
        }
        internal RowsCollection RowsIfLoaded { get { return rows; } }
    }

    public class ChildBandsCollection : IEnumerable
    {
        private readonly List<UltraGridChildBand> list = new List<UltraGridChildBand>();
        internal ChildBandsCollection(UltraGridChildBand band) { list.Add(band); }
        internal ChildBandsCollection(UltraGridRow row, List<UltraGridBand> bands)
        {
            foreach (var b in bands) list.Add(new UltraGridChildBand(row, b));
        }
        public int Count { get { return list.Count; } }
        public UltraGridChildBand this[int index] { get { return list[index]; } }
        public UltraGridChildBand this[string key] { get { return list.Find(c => c.Band.Key == key); } }
        public UltraGridChildBand this[UltraGridBand band] { get { return list.Find(c => c.Band == band); } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        public UltraGridChildBand FirstChildBand { get { return list.Count > 0 ? list[0] : null; } }
    }

    /// <summary>The rows of one level under one parent, in their sorted (and grouped) order.</summary>
    public class RowsCollection : IEnumerable
    {
        internal readonly UltraGrid Grid;
        private readonly UltraGridRow parentRow;
        /// <summary>The rows as the user sees them: sorted, possibly group-by rows.</summary>
        private List<UltraGridRow> view = new List<UltraGridRow>();
        /// <summary>The data rows in the list's order (only for collections over a list).</summary>
        internal List<UltraGridRow> DataRows;
        internal IList SourceList;
        private Dictionary<object, UltraGridGroupByRow> groupRows = new Dictionary<object, UltraGridGroupByRow>();

        internal RowsCollection(UltraGrid grid, UltraGridBand band, UltraGridRow parentRow)
        {
            Grid = grid; Band = band; this.parentRow = parentRow;
        }

        public UltraGridBand Band { get; private set; }
        public UltraGridRow ParentRow { get { return parentRow; } }
        public int Count { get { return view.Count; } }
        public UltraGridRow this[int index] { get { return view[index]; } }
        public bool IsGroupByRows { get { return view.Count > 0 && view[0].IsGroupByRow; } }
        public int IndexOf(UltraGridRow row) { return view.IndexOf(row); }
        public bool Contains(UltraGridRow row) { return view.Contains(row); }
        public IEnumerator GetEnumerator() { return new RowEnumerator(view); }
        RowEnumerator GetRowEnumerator() { return new RowEnumerator(view); }
        /// <summary>The rows of these kinds below this collection (all levels down to lowestLevelBand), only of band unless it is null.</summary>
        public IEnumerable GetRowEnumerator(GridRowType rowTypes, UltraGridBand band, UltraGridBand lowestLevelBand)
        {
            var res = new List<UltraGridRow>();
            CollectOf(res, rowTypes, band, lowestLevelBand);
            return res;
        }
        private void CollectOf(List<UltraGridRow> res, GridRowType rowTypes, UltraGridBand band, UltraGridBand lowestLevelBand)
        {
            foreach (var r in view)
            {
                var type = r.IsGroupByRow ? GridRowType.GroupByRow : GridRowType.DataRow;
                if ((rowTypes & type) != 0 && (band == null || r.Band == band)) res.Add(r);
                if (r.IsGroupByRow) { ((UltraGridGroupByRow)r).Rows.CollectOf(res, rowTypes, band, lowestLevelBand); continue; }
                if (r.Band == lowestLevelBand) continue;
                var cb = r.ChildBands;
                if (cb != null) foreach (UltraGridChildBand b in cb) b.Rows.CollectOf(res, rowTypes, band, lowestLevelBand);
            }
        }
        internal List<UltraGridRow> View { get { return view; } }

        /// <summary>Number of data rows below (counted through group-by rows).</summary>
        internal int DataRowCount
        {
            get { int n = 0; foreach (var r in view) n += r.IsGroupByRow ? ((UltraGridGroupByRow)r).Rows.DataRowCount : 1; return n; }
        }

        public int FilteredInRowCount
        {
            get { int n = 0; foreach (var r in view) if (r.IsGroupByRow || !r.IsFilteredOut) n++; return n; }
        }
        public int VisibleRowCount
        {
            get { int n = 0; foreach (var r in view) if (!r.Hidden && (r.IsGroupByRow || !r.IsFilteredOut)) n++; return n; }
        }

        public void ExpandAll(bool recursive) { foreach (var r in view) { if (recursive) UltraGridRow.SetExpandedDeep(r, true); else r.SetExpanded(true); } Grid.OnRowsChanged(); }
        public void CollapseAll(bool recursive) { foreach (var r in view) { if (recursive) UltraGridRow.SetExpandedDeep(r, false); else r.SetExpanded(false); } Grid.OnRowsChanged(); }

        /// <summary>The row over the list object at that index of the bound list.</summary>
        public UltraGridRow GetRowWithListIndex(int listIndex)
        {
            if (DataRows == null) return null;
            return listIndex >= 0 && listIndex < DataRows.Count ? DataRows[listIndex] : null;
        }

        /// <summary>All data rows below, with the group-by rows left out.</summary>
        public UltraGridRow[] GetAllNonGroupByRows()
        {
            var res = new List<UltraGridRow>();
            Collect(res, false);
            return res.ToArray();
        }

        public UltraGridRow[] GetFilteredInNonGroupByRows()
        {
            var res = new List<UltraGridRow>();
            Collect(res, true);
            return res.ToArray();
        }

        private void Collect(List<UltraGridRow> res, bool filteredInOnly)
        {
            foreach (var r in view)
                if (r.IsGroupByRow) ((UltraGridGroupByRow)r).Rows.Collect(res, filteredInOnly);
                else if (!filteredInOnly || !r.IsFilteredOut) res.Add(r);
        }

        /// <summary>Re-reads the list (ReloadData), re-runs InitializeRow (FireInitializeRow) or repaints.</summary>
        public void Refresh(RefreshRow action)
        {
            if (action == RefreshRow.ReloadData) { if (DataRows != null) Load(SourceList); Grid.OnRowsChanged(); }
            if (action == RefreshRow.FireInitializeRow) foreach (var r in GetAllNonGroupByRows()) Grid.FireInitializeRow(r, true);
            Grid.Invalidate(true);
        }
        /// <summary>
        /// The recursive flag is ignored here; in Infragistics it also refreshes the rows of the
        /// child bands.
        /// </summary>
        public void Refresh(RefreshRow action, bool recursive) { Refresh(action); }

        /// <summary>Adds a row for a new object at the end of the bound list.</summary>
        public UltraGridRow Add() { return Grid.AddNewRow(this); }
        public void Clear()
        {
            if (SourceList != null && !SourceList.IsReadOnly && !SourceList.IsFixedSize) SourceList.Clear();
            Load(SourceList);
            Grid.OnRowsChanged();
        }

        /// <summary>Makes the rows match the objects of the list, keeping the rows of objects still there.</summary>
        internal void Load(IList list)
        {
            SourceList = list;
            var old = new Dictionary<object, UltraGridRow>();
            if (DataRows != null) foreach (var r in DataRows) { var k = UltraGrid.KeyOf(r.ListObject); if (k != null && !old.ContainsKey(k)) old[k] = r; }
            var rows = new List<UltraGridRow>();
            var created = new List<UltraGridRow>();
            if (list != null)
            {
                for (int i = 0; i < list.Count; i++)
                {
                    object o = list[i];
                    UltraGridRow r;
                    var k = UltraGrid.KeyOf(o);
                    if (k != null && old.TryGetValue(k, out r)) { old.Remove(k); r.SetListObject(o); }
                    else { r = new UltraGridRow(Grid, Band, o); created.Add(r); }
                    r.ListIndex = i;
                    r.ParentCollection = this;
                    rows.Add(r);
                }
            }
            foreach (var gone in old.Values) Grid.OnRowRemoved(gone);
            DataRows = rows;
            BuildView();
            Grid.OnRowsCollectionLoaded(this, created);
        }

        /// <summary>Sorts the data rows by the band's sorted columns and groups them by its group-by columns.</summary>
        internal void BuildView()
        {
            if (DataRows == null) return;
            var sorted = new List<UltraGridRow>(DataRows);
            var sortCols = Band.SortedColumns.List;
            if (sortCols.Count > 0) StableSort(sorted, new RowComparer(sortCols));
            var groupCols = Grid.IsGroupByActive ? sortCols.FindAll(c => Band.SortedColumns.IsGroupBy(c)) : new List<UltraGridColumn>();
            if (groupCols.Count == 0)
            {
                foreach (var r in sorted) r.ParentCollection = this;
                view = sorted;
                groupRows.Clear();
                return;
            }
            view = Group(sorted, groupCols, 0);
        }

        private List<UltraGridRow> Group(List<UltraGridRow> rows, List<UltraGridColumn> cols, int level)
        {
            var col = cols[level];
            var res = new List<UltraGridRow>();
            var newGroups = new Dictionary<object, UltraGridGroupByRow>();
            UltraGridGroupByRow current = null;
            var members = new List<UltraGridRow>();
            Action flush = () =>
            {
                if (current == null) return;
                if (level + 1 < cols.Count) current.Rows.SetView(current.Rows.Group(members, cols, level + 1));
                else { foreach (var m in members) m.ParentCollection = current.Rows; current.Rows.SetView(new List<UltraGridRow>(members)); }
            };
            foreach (var r in rows)
            {
                object v = r.Cells[col].Value;
                if (current == null || RowComparer.CompareValues(current.Value, v) != 0)
                {
                    flush();
                    members = new List<UltraGridRow>();
                    object key = GroupKey(col, v);
                    UltraGridGroupByRow g;
                    if (!groupRows.TryGetValue(key, out g) || g.Column != col) g = new UltraGridGroupByRow(Grid, Band, col, v);
                    g.Value = v;
                    g.ParentCollection = this;
                    newGroups[key] = g;
                    current = g;
                    res.Add(g);
                }
                members.Add(r);
            }
            flush();
            groupRows = newGroups;
            return res;
        }

        private static object GroupKey(UltraGridColumn col, object v) { return col.Key + "\u0001" + (v == null || v is DBNull ? "\u0002" : v.ToString()); }

        internal void SetView(List<UltraGridRow> rows) { view = rows; }

        private static void StableSort(List<UltraGridRow> list, IComparer<UltraGridRow> cmp)
        {
            var idx = new Dictionary<UltraGridRow, int>();
            for (int i = 0; i < list.Count; i++) idx[list[i]] = i;
            list.Sort((a, b) => { int c = cmp.Compare(a, b); return c != 0 ? c : idx[a].CompareTo(idx[b]); });
        }
    }

    /// <summary>Compares rows by the cell values of the sort columns.</summary>
    internal class RowComparer : IComparer<UltraGridRow>
    {
        private readonly List<UltraGridColumn> cols;
        internal RowComparer(List<UltraGridColumn> cols) { this.cols = cols; }
        public int Compare(UltraGridRow a, UltraGridRow b)
        {
            foreach (var c in cols)
            {
                int r = CompareValues(a.Cells[c].Value, b.Cells[c].Value);
                if (c.SortIndicator == SortIndicator.Descending) r = -r;
                if (r != 0) return r;
            }
            return 0;
        }

        internal static int CompareValues(object x, object y)
        {
            bool nx = x == null || x is DBNull, ny = y == null || y is DBNull;
            if (nx || ny) return nx == ny ? 0 : nx ? -1 : 1;
            if (x.GetType() != y.GetType() && x is IConvertible && y is IConvertible)
            {
                try
                {
                    if (IsNumber(x) || IsNumber(y)) return Convert.ToDouble(x, CultureInfo.CurrentCulture).CompareTo(Convert.ToDouble(y, CultureInfo.CurrentCulture));
                }
                catch (FormatException) { }
                catch (InvalidCastException) { }
                return string.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCultureIgnoreCase);
            }
            if (x is string) return string.Compare((string)x, (string)y, StringComparison.CurrentCultureIgnoreCase);
            var cx = x as IComparable;
            if (cx != null) { try { return cx.CompareTo(y); } catch (ArgumentException) { } }
            return string.Compare(x.ToString(), y.ToString(), StringComparison.CurrentCultureIgnoreCase);
        }

        private static bool IsNumber(object o)
        {
            return o is int || o is double || o is float || o is decimal || o is long || o is short || o is byte || o is uint || o is ulong || o is ushort || o is sbyte;
        }
    }

    public class RowEnumerator : IEnumerator
    {
        private readonly List<UltraGridRow> list;
        private int pos = -1;
        internal RowEnumerator(List<UltraGridRow> list) { this.list = new List<UltraGridRow>(list); }
        public UltraGridRow Current { get { return list[pos]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { pos++; return pos < list.Count; }
        public void Reset() { pos = -1; }
    }

    public class CellsCollection : IEnumerable
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }
        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                UltraGridCell c;
                if (!cells.TryGetValue(column, out c)) { c = new UltraGridCell(row, column); cells[column] = c; }
                return c;
            }
        }
        public UltraGridCell this[string key] { get { return this[row.Band.Columns[key]]; } }
        public UltraGridCell this[int index] { get { return this[row.Band.Columns[index]]; } }
        public UltraGridCell this[object keyOrIndex] { get { return keyOrIndex is UltraGridColumn ? this[(UltraGridColumn)keyOrIndex] : keyOrIndex is string ? this[(string)keyOrIndex] : this[Convert.ToInt32(keyOrIndex)]; } }
        public int Count { get { return row.Band.Columns.Count; } }
        public bool Exists(string key) { return row.Band.Columns.Exists(key); }
        public IEnumerator GetEnumerator() { var l = new List<UltraGridCell>(); foreach (UltraGridColumn c in row.Band.Columns) l.Add(this[c]); return l.GetEnumerator(); }
        internal bool TryGet(UltraGridColumn column, out UltraGridCell cell) { return cells.TryGetValue(column, out cell); }
    }

    /// <summary>The value of one column in one row.</summary>
    public class UltraGridCell
    {
        private object unboundValue;
        private Appearance appearance;
        private Activation activation;
        private bool activationSet;
        internal object OriginalValueStore;

        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { Row = row; Column = column; }
        public UltraGridRow Row { get; private set; }
        public UltraGridColumn Column { get; private set; }
        public UltraGridBand Band { get { return Column.Band; } }
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
        public ValueList ValueList { get; set; }
        public ColumnStyle Style { get; set; }
        public bool Hidden { get; set; }
        public bool DataChanged { get; internal set; }
        public object OriginalValue { get { return OriginalValueStore ?? Value; } }

        /// <summary>The value: read from (and written to) the row's list object for a bound column.</summary>
        public object Value
        {
            get
            {
                if (Column.IsBound && Column.Property != null && Row.ListObject != null)
                {
                    try { return Column.Property.GetValue(Row.ListObject); }
                    catch (Exception) { return null; }
                }
                return unboundValue;
            }
            set { SetValue(value, false); }
        }

        /// <summary>Writes the value (BeforeCellUpdate may cancel it), then raises AfterCellUpdate.</summary>
        public bool SetValue(object value, bool storeInUndo)
        {
            var grid = Row.Grid;
            object old = Value;
            if (grid != null && !grid.RaiseBeforeCellUpdate(this, value)) return false;
            if (!WriteValue(value)) return false;
            if (OriginalValueStore == null) OriginalValueStore = old ?? DBNull.Value;
            DataChanged = true;
            Row.DataChangedFlag = true;
            if (grid != null) grid.RaiseAfterCellUpdate(this);
            return true;
        }

        internal bool WriteValue(object value)
        {
            if (Column.IsBound && Column.Property != null && Row.ListObject != null)
            {
                object v;
                try { v = ConvertTo(value, Column.Property.PropertyType); }
                catch (Exception ex)
                {
                    if (Row.Grid != null && Row.Grid.RaiseDataError(ex, Row)) throw;
                    return false;
                }
                try { Column.Property.SetValue(Row.ListObject, v); }
                catch (Exception ex)
                {
                    var inner = ex is System.Reflection.TargetInvocationException && ex.InnerException != null ? ex.InnerException : ex;
                    if (Row.Grid != null && Row.Grid.RaiseDataError(inner, Row)) throw inner;
                    return false;
                }
            }
            else unboundValue = value;
            Row.Invalidate();
            return true;
        }

        internal static object ConvertTo(object value, Type t)
        {
            var under = System.Nullable.GetUnderlyingType(t);
            bool nullable = under != null || !t.IsValueType;
            if (under != null) t = under;
            if (value == null || value is DBNull || (value is string && ((string)value).Length == 0 && t != typeof(string)))
            {
                if (t == typeof(object)) return value;
                if (nullable) return t == typeof(string) ? (value is DBNull ? null : value) : null;
                return value is DBNull ? DBNull.Value : Activator.CreateInstance(t);
            }
            if (t.IsInstanceOfType(value)) return value;
            if (t.IsEnum)
            {
                if (value is string) return Enum.Parse(t, (string)value, true);
                return Enum.ToObject(t, value);
            }
            if (t == typeof(Guid)) return value is Guid ? value : new Guid(value.ToString());
            if (t == typeof(bool) && value is string)
            {
                var s = ((string)value).Trim();
                if (s == "1") return true;
                if (s == "0") return false;
            }
            return Convert.ChangeType(value, t, CultureInfo.CurrentCulture);
        }

        /// <summary>The text shown: the value list's text, or the value formatted with the column's format.</summary>
        public string Text
        {
            get
            {
                object v = Value;
                var vl = ValueList ?? Column.ValueList;
                if (vl != null) { var t = vl.GetText(v); if (t != null) return t; }
                return FormatValue(v, Column);
            }
        }

        internal static string FormatValue(object v, UltraGridColumn column)
        {
            if (v == null || v is DBNull) return column != null && column.NullText != null ? column.NullText : "";
            string fmt = column == null ? null : column.Format;
            var f = v as IFormattable;
            if (f != null && !string.IsNullOrEmpty(fmt))
            {
                try { return f.ToString(fmt, column.FormatInfo ?? CultureInfo.CurrentCulture); } catch (FormatException) { }
            }
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; Row.Invalidate(); } }
        internal Appearance AppearanceIfSet { get { return appearance; } }
        public Appearance ButtonAppearance { get; set; }

        /// <summary>Per-cell activation; unset cells take the column's.</summary>
        public Activation Activation
        {
            get { return activationSet ? activation : Column.CellActivation; }
            set { activation = value; activationSet = true; Row.Invalidate(); }
        }

        public bool Selected
        {
            get { return Row.Grid != null && Row.Grid.Selected.Cells.Contains(this); }
            set { if (Row.Grid == null) return; if (value) Row.Grid.Selected.Cells.Add(this); else Row.Grid.Selected.Cells.Remove(this); }
        }

        public bool Activated { get { return Row.Grid != null && Row.Grid.ActiveCell == this; } }
        public bool IsActiveCell { get { return Activated; } }
        public bool IsInEditMode { get { return Row.Grid != null && Row.Grid.IsEditing(this); } }

        /// <summary>Whether the user may edit the cell (activation, band and column settings).</summary>
        public bool CanEnterEditMode
        {
            get
            {
                if (Activation != Activation.AllowEdit) return false;
                if (!Band.AllowUpdate) return false;
                return !(Column.IsBound && Column.Property != null && Column.Property.IsReadOnly);
            }
        }

        public void Activate() { if (Row.Grid != null) Row.Grid.ActiveCell = this; }

        /// <summary>Selects the text of the cell's editor while it is in edit mode.</summary>
        public void SelectAll() { if (Row.Grid != null) Row.Grid.SelectEditorText(0, -1); }
        /// <summary>
        /// Plain stored values in this stub, not tied to any editor; in Infragistics they read and
        /// set the selection in the cell's editor while in edit mode.
        /// </summary>
        public int SelStart { get; set; }
        public int SelLength { get; set; }

        public CellUIElement GetUIElement()
        {
            var r = Row.GetUIElement();
            return r == null ? null : (CellUIElement)r.GetDescendant(typeof(CellUIElement), this);
        }

        public void Refresh() { Row.Invalidate(); }
        public override string ToString() { return Text; }
    }

    /// <summary>What is selected in the grid.</summary>
    public class Selected
    {
        internal Selected(UltraGrid grid)
        {
            Rows = new SelectedRowsCollection(grid);
            Cells = new SelectedCellsCollection(grid);
            Columns = new SelectedColsCollection();
        }
        public SelectedRowsCollection Rows { get; private set; }
        public SelectedCellsCollection Cells { get; private set; }
        public SelectedColsCollection Columns { get; private set; }
    }

    public class SelectedRowsCollection : IEnumerable
    {
        private readonly UltraGrid grid;
        internal readonly List<UltraGridRow> List = new List<UltraGridRow>();
        internal SelectedRowsCollection(UltraGrid grid) { this.grid = grid; }
        public int Count { get { return List.Count; } }
        public UltraGridRow this[int index] { get { return List[index]; } }
        public bool Contains(UltraGridRow row) { return List.Contains(row); }
        public IEnumerator GetEnumerator() { return List.ToArray().GetEnumerator(); }
        public UltraGridRow[] All { get { return List.ToArray(); } }

        public void Add(UltraGridRow row)
        {
            if (row == null || List.Contains(row)) return;
            var next = new List<UltraGridRow>(List) { row };
            grid.ChangeSelection(next, grid.Selected.Cells.List);
        }
        public void AddRange(UltraGridRow[] rows)
        {
            var next = new List<UltraGridRow>(List);
            foreach (var r in rows) if (r != null && !next.Contains(r)) next.Add(r);
            grid.ChangeSelection(next, grid.Selected.Cells.List);
        }
        /// <summary>
        /// Both flags are ignored here; in Infragistics they control the order of the selected rows
        /// and whether the selection change events fire.
        /// </summary>
        public void AddRange(UltraGridRow[] rows, bool ensureRowsOrdered, bool fireSelectionChangeEvent) { AddRange(rows); }
        public void Remove(UltraGridRow row)
        {
            if (!List.Contains(row)) return;
            var next = new List<UltraGridRow>(List);
            next.Remove(row);
            grid.ChangeSelection(next, grid.Selected.Cells.List);
        }
        public void Clear() { if (List.Count > 0) grid.ChangeSelection(new List<UltraGridRow>(), grid.Selected.Cells.List); }
    }

    public class SelectedCellsCollection : IEnumerable
    {
        private readonly UltraGrid grid;
        internal readonly List<UltraGridCell> List = new List<UltraGridCell>();
        internal SelectedCellsCollection(UltraGrid grid) { this.grid = grid; }
        public int Count { get { return List.Count; } }
        public UltraGridCell this[int index] { get { return List[index]; } }
        public bool Contains(UltraGridCell cell) { return List.Contains(cell); }
        public IEnumerator GetEnumerator() { return List.ToArray().GetEnumerator(); }
        public void Add(UltraGridCell cell)
        {
            if (cell == null || List.Contains(cell)) return;
            grid.ChangeSelection(grid.Selected.Rows.List, new List<UltraGridCell>(List) { cell });
        }
        public void Remove(UltraGridCell cell)
        {
            if (!List.Contains(cell)) return;
            var next = new List<UltraGridCell>(List); next.Remove(cell);
            grid.ChangeSelection(grid.Selected.Rows.List, next);
        }
        public void Clear() { if (List.Count > 0) grid.ChangeSelection(grid.Selected.Rows.List, new List<UltraGridCell>()); }
    }

    public class SelectedColsCollection : IEnumerable
    {
        private readonly List<ColumnHeader> list = new List<ColumnHeader>();
        public int Count { get { return list.Count; } }
        public ColumnHeader this[int index] { get { return list[index]; } }
        public void Clear() { list.Clear(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>The vertical scroll area of the rows.</summary>
    public class RowScrollRegion
    {
        private readonly UltraGrid grid;
        internal RowScrollRegion(UltraGrid grid) { this.grid = grid; }

        /// <summary>The first row shown (by its place among the rows shown).</summary>
        public int ScrollPosition
        {
            get { return grid.FirstDisplayedIndex; }
            set { grid.FirstDisplayedIndex = value; }
        }
        public UltraGridRow FirstRow
        {
            get { var v = VisibleRows; return v.Count > 0 ? v[0].Row : null; }
            set { if (value != null) grid.ScrollRowIntoView(value, true); }
        }
        public VisibleRowsCollection VisibleRows { get { return new VisibleRowsCollection(grid.DisplayedRows()); } }
        public Rectangle Rect { get { return grid.RowAreaRect; } }
        public void ScrollRowIntoView(UltraGridRow row) { grid.ScrollRowIntoView(row, false); }
        public void Scroll(RowScrollAction action) { grid.ScrollRows(action); }
        public RowUIElement GetUIElement(UltraGridRow row) { return row.GetUIElement(this); }
    }

    public class VisibleRow
    {
        internal VisibleRow(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; private set; }
    }

    public class VisibleRowsCollection : IEnumerable
    {
        private readonly List<VisibleRow> list = new List<VisibleRow>();
        internal VisibleRowsCollection(List<UltraGridRow> rows) { foreach (var r in rows) list.Add(new VisibleRow(r)); }
        public int Count { get { return list.Count; } }
        public VisibleRow this[int index] { get { return list[index]; } }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    /// <summary>The horizontal scroll area of the columns.</summary>
    public class ColScrollRegion
    {
        private readonly UltraGrid grid;
        internal ColScrollRegion(UltraGrid grid) { this.grid = grid; }
        public int Position { get { return grid.HorizontalOffset; } set { grid.HorizontalOffset = value; } }
        public void ScrollColIntoView(UltraGridColumn column) { grid.ScrollColumnIntoView(column); }
        /// <summary>
        /// The leftAlign argument is ignored; in Infragistics it scrolls so the column lines up
        /// with the region's left edge.
        /// </summary>
        public void ScrollColIntoView(UltraGridColumn column, bool leftAlign) { grid.ScrollColumnIntoView(column); }
        /// <summary>
        /// Empty in this stub, so nothing scrolls; in Infragistics it scrolls the column region by
        /// the given action.
        /// </summary>
        public void Scroll(ColScrollAction action) { }
    }
}
