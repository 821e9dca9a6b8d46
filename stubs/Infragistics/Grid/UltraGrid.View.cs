// Stand-in for the suite's data grid, display part: how the grid's rows, group-by rows and child
// rows are shown on the inner DataGridView (virtual mode), kept in step with the selection, the
// active row and cell, painted with the layout's appearances and the parts' draw filters, and how
// the element tree is built from what is on screen.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Flatten turns the root rows collection into a flat display list, in which group-by rows are
    /// followed by their rows when expanded, and data rows are followed by a band caption line and
    /// their child rows. SyncRows stores that list in display and in displayIndex, which maps each
    /// row to its first position. The virtual-mode view asks for cell values and formatting by that
    /// position. The programmatic and changingSelection flags stop view events caused by the grid's
    /// own code from being taken as user changes. The element tree is rebuilt from the on-screen
    /// rows whenever elementsDirty is set, so that the draw filter and creation filter can act on
    /// it.
    /// </summary>
    internal enum DisplayKind { Data, GroupBy, BandHeader }

    internal class DisplayItem
    {
        public UltraGridRow Row;
        public UltraGridBand Band;
        public int Level;
        public DisplayKind Kind;
    }

    public partial class UltraGrid
    {
        private const int Indent = 16;
        private bool programmatic;
        private Dictionary<int, AppearanceData> rowOverrides = new Dictionary<int, AppearanceData>();
        private Dictionary<UltraGridRow, UIElement> rowElements = new Dictionary<UltraGridRow, UIElement>();

        // ---------------------------------------------------------------- display list

        private void Flatten(RowsCollection coll, int level, List<DisplayItem> into)
        {
            if (coll == null) return;
            foreach (var r in coll.View)
            {
                if (r.Hidden || r.Band.Hidden) continue;
                if (r.IsGroupByRow)
                {
                    into.Add(new DisplayItem { Row = r, Band = r.Band, Level = level, Kind = DisplayKind.GroupBy });
                    if (r.Expanded) Flatten(((UltraGridGroupByRow)r).Rows, level + 1, into);
                    continue;
                }
                if (r.IsFilteredOut) continue;
                into.Add(new DisplayItem { Row = r, Band = r.Band, Level = level, Kind = DisplayKind.Data });
                if (!r.Expanded || layout.ViewStyle == ViewStyle.SingleBand) continue;
                var cb = r.ChildBands;
                if (cb == null) continue;
                foreach (UltraGridChildBand b in cb)
                {
                    if (b.Band.Hidden || b.Rows.Count == 0) continue;
                    if (NeedsBandHeader(b.Band)) into.Add(new DisplayItem { Row = r, Band = b.Band, Level = level + 1, Kind = DisplayKind.BandHeader });
                    Flatten(b.Rows, level + 1, into);
                }
            }
        }

        /// <summary>Child rows get a caption line of their own when their columns differ from band 0's.</summary>
        private bool NeedsBandHeader(UltraGridBand band)
        {
            if (!band.ColHeadersVisible || layout.Bands.Count == 0) return false;
            var top = layout.Bands[0].Columns.VisibleOrdered().Select(c => c.Key.ToLowerInvariant()).ToList();
            var mine = band.Columns.VisibleOrdered().Select(c => c.Key.ToLowerInvariant()).ToList();
            return !mine.All(k => top.Contains(k));
        }

        internal int DisplayIndexOf(UltraGridRow row)
        {
            FlushSync();
            int i;
            return row != null && displayIndex.TryGetValue(row, out i) ? i : -1;
        }

        private void ShowRow(UltraGridRow row)
        {
            bool changed = false;
            for (var p = row.ParentRow; p != null; p = p.ParentRow)
                if (!p.Expanded) { p.SetExpanded(true); changed = true; }
            if (changed) OnRowsChanged();
        }

        // ---------------------------------------------------------------- columns

        private UltraGridBand Band0 { get { return layout.Bands.Count > 0 ? layout.Bands[0] : null; } }

        private static bool IsBool(Type t) { return t == typeof(bool) || t == typeof(bool?); }

        private Type ViewColumnType(UltraGridColumn c)
        {
            if (c.Style == ColumnStyle.CheckBox || (c.Style == ColumnStyle.Default && IsBool(c.DataType))) return typeof(DataGridViewCheckBoxColumn);
            if (c.ValueList != null && c.Style != ColumnStyle.Edit) return typeof(DataGridViewComboBoxColumn);
            if (c.Style == ColumnStyle.Image || typeof(Image).IsAssignableFrom(c.DataType)) return typeof(DataGridViewImageColumn);
            if (c.Style == ColumnStyle.Button) return typeof(DataGridViewButtonColumn);
            return typeof(DataGridViewTextBoxColumn);
        }

        private void SyncColumns()
        {
            var band = Band0;
            var cols = band == null ? new List<UltraGridColumn>() : band.Columns.VisibleOrdered();
            bool same = view.Columns.Count == cols.Count;
            for (int i = 0; same && i < cols.Count; i++)
                same = view.Columns[i].Tag == cols[i] && view.Columns[i].GetType() == ViewColumnType(cols[i]);
            if (view.IsCurrentCellInEditMode) view.EndEdit();
            if (!same)
            {
                programmatic = true;
                try
                {
                    view.Rows.Clear();
                    view.Columns.Clear();
                    foreach (var c in cols)
                    {
                        var dc = (DataGridViewColumn)Activator.CreateInstance(ViewColumnType(c));
                        dc.Tag = c;
                        dc.Name = c.Key;
                        var img = dc as DataGridViewImageColumn;
                        if (img != null) { img.ImageLayout = DataGridViewImageCellLayout.Zoom; img.DefaultCellStyle.NullValue = null; }
                        view.Columns.Add(dc);
                    }
                }
                finally { programmatic = false; }
                rowsDirty = true;
            }
            var fit = layout.AutoFitStyle;
            for (int i = 0; i < cols.Count; i++)
            {
                var c = cols[i];
                var dc = view.Columns[i];
                dc.HeaderText = c.Header.Caption;
                dc.SortMode = DataGridViewColumnSortMode.Programmatic;
                dc.HeaderCell.SortGlyphDirection = SortOrder.None;
                dc.Frozen = c.Header.Fixed && i == 0;
                dc.ReadOnly = false;
                dc.Resizable = band.AllowColSizing ? DataGridViewTriState.True : DataGridViewTriState.False;
                if (c.MinWidth > 0) dc.MinimumWidth = Math.Max(2, c.MinWidth);
                if (fit == AutoFitStyle.ResizeAllColumns) { dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; dc.FillWeight = Math.Max(1, c.Width); }
                else if (fit == AutoFitStyle.ExtendLastColumn && i == cols.Count - 1) { dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; }
                else { dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet; if (dc.Width != c.Width) dc.Width = Math.Max(dc.MinimumWidth, c.Width); }
                var combo = dc as DataGridViewComboBoxColumn;
                if (combo != null)
                {
                    combo.Items.Clear();
                    foreach (ValueListItem it in c.ValueList.ValueListItems) if (it.DisplayText != null && !combo.Items.Contains(it.DisplayText)) combo.Items.Add(it.DisplayText);
                    combo.DisplayStyle = c.ButtonDisplayStyle == ButtonDisplayStyle.Always ? DataGridViewComboBoxDisplayStyle.DropDownButton : DataGridViewComboBoxDisplayStyle.Nothing;
                    combo.FlatStyle = FlatStyle.Flat;
                }
                var ha = HeaderAppearance(c);
                dc.HeaderCell.Style.BackColor = ha.BackColor;
                dc.HeaderCell.Style.ForeColor = ha.ForeColor;
                dc.HeaderCell.Style.Font = ha.FontData.IsSet ? ha.FontData.CreateFont(Font) : null;
            }
            view.RowHeadersVisible = band != null && band.RowSelectors;
            int rsw = band == null ? 0 : band.Resolve(o => o.RowSelectorWidth, 0);
            if (rsw > 0) view.RowHeadersWidth = Math.Max(4, rsw);
            view.ColumnHeadersVisible = band == null || band.ColHeadersVisible;
            view.AllowUserToOrderColumns = band != null && band.AllowColMoving;
            view.AllowUserToResizeColumns = band == null || band.AllowColSizing;
            var cca = band == null ? CellClickAction.Edit : band.CellClickAction;
            var str = band == null ? SelectType.Extended : band.SelectTypeRow;
            view.MultiSelect = str != SelectType.Single && str != SelectType.SingleAutoDrag && str != SelectType.None;
            var mode = cca == CellClickAction.RowSelect ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.RowHeaderSelect;
            if (view.SelectionMode != mode) view.SelectionMode = mode;
            view.AutoSizeColumnsMode = fit == AutoFitStyle.ResizeAllColumns ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
            int rh = band == null ? 0 : band.Resolve(o => o.DefaultRowHeight, 0);
            view.RowTemplate.Height = rh > 0 ? rh : Math.Max(18, Font.Height + 6);
            var bs = band == null ? UIElementBorderStyle.Default : band.Resolve(o => o.BorderStyleCell, UIElementBorderStyle.Default);
            view.CellBorderStyle = bs == UIElementBorderStyle.None ? DataGridViewCellBorderStyle.None : DataGridViewCellBorderStyle.Single;
            var la = layout.AppearanceIfSet;
            view.BackgroundColor = la != null && !la.BackColor.IsEmpty ? la.BackColor : SystemColors.Window;
            view.DefaultCellStyle.BackColor = view.BackgroundColor;
            var ha0 = new AppearanceData();
            ha0.Merge(band == null ? null : (band.OwnOverride != null ? band.OwnOverride.HeaderAppearanceIfSet : null));
            ha0.Merge(layout.Override.HeaderAppearanceIfSet);
            view.ColumnHeadersDefaultCellStyle.BackColor = ha0.BackColor.IsEmpty ? SystemColors.Control : ha0.BackColor;
            view.ColumnHeadersDefaultCellStyle.ForeColor = ha0.ForeColor.IsEmpty ? SystemColors.ControlText : ha0.ForeColor;
            var rsa = new AppearanceData();
            rsa.Merge(layout.Override.RowSelectorAppearanceIfSet);
            view.RowHeadersDefaultCellStyle.BackColor = rsa.BackColor.IsEmpty ? SystemColors.Control : rsa.BackColor;
        }

        private AppearanceData HeaderAppearance(UltraGridColumn c)
        {
            var a = new AppearanceData();
            a.Merge(c.Header.AppearanceIfSet);
            if (c.Band != null && c.Band.OwnOverride != null) a.Merge(c.Band.OwnOverride.HeaderAppearanceIfSet);
            a.Merge(layout.Override.HeaderAppearanceIfSet);
            return a;
        }

        internal int ViewColumnOf(UltraGridColumn c)
        {
            for (int i = 0; i < view.Columns.Count; i++)
            {
                var top = (UltraGridColumn)view.Columns[i].Tag;
                if (top == c) return i;
            }
            if (c.Band != Band0)
                for (int i = 0; i < view.Columns.Count; i++)
                    if (ColumnAt(c.Band, i) == c) return i;
            return -1;
        }

        /// <summary>The column of the band shown in the view column (same key as band 0's, else by position).</summary>
        private UltraGridColumn ColumnAt(UltraGridBand band, int viewCol)
        {
            if (viewCol < 0 || viewCol >= view.Columns.Count) return null;
            var top = (UltraGridColumn)view.Columns[viewCol].Tag;
            if (band == null || top == null || top.Band == band) return top;
            var same = band.Columns.Find(top.Key);
            if (same != null) return same.Hidden ? null : same;
            var vis = band.Columns.VisibleOrdered();
            return viewCol < vis.Count ? vis[viewCol] : null;
        }

        private UltraGridCell CellAt(UltraGridRow row, int viewCol)
        {
            if (row == null || row.IsGroupByRow) return null;
            var c = ColumnAt(row.Band, viewCol);
            return c == null ? null : row.Cells[c];
        }

        private int FirstVisibleColumnIndex()
        {
            var cols = view.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            return cols.Count > 0 ? cols[0].Index : -1;
        }

        private int LastVisibleColumnIndex()
        {
            var cols = view.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            return cols.Count > 0 ? cols[cols.Count - 1].Index : -1;
        }

        // ---------------------------------------------------------------- rows

        private void SyncRows()
        {
            var list = new List<DisplayItem>();
            Flatten(rows, 0, list);
            int fi = SafeFirstDisplayed();
            if (view.IsCurrentCellInEditMode) view.EndEdit();
            display = list;
            displayIndex = new Dictionary<UltraGridRow, int>();
            for (int i = 0; i < list.Count; i++) if (list[i].Kind != DisplayKind.BandHeader && !displayIndex.ContainsKey(list[i].Row)) displayIndex[list[i].Row] = i;
            programmatic = true;
            changingSelection = true;
            try
            {
                view.Rows.Clear();
                if (view.Columns.Count > 0) view.RowCount = list.Count;
                for (int i = 0; i < list.Count; i++)
                {
                    var it = list[i];
                    if (it.Kind == DisplayKind.Data && it.Row.HeightSet > 0) view.Rows[i].Height = it.Row.HeightSet;
                    else if (it.Kind != DisplayKind.Data) view.Rows[i].Height = view.RowTemplate.Height + 2;
                }
                if (activeRow != null && view.Columns.Count > 0)
                {
                    int ai;
                    if (displayIndex.TryGetValue(activeRow, out ai))
                    {
                        int col = activeCell != null ? ViewColumnOf(activeCell.Column) : -1;
                        if (col < 0) col = FirstVisibleColumnIndex();
                        try { if (col >= 0) view.CurrentCell = view[col, ai]; } catch (InvalidOperationException) { }
                    }
                    else
                    {
                        try { view.CurrentCell = null; } catch (InvalidOperationException) { }
                    }
                }
                else if (view.CurrentCell != null) { try { view.CurrentCell = null; } catch (InvalidOperationException) { } }
                ApplySelectionToView();
                if (fi > 0 && list.Count > 0) { try { view.FirstDisplayedScrollingRowIndex = Math.Min(fi, list.Count - 1); } catch (Exception) { } }
            }
            finally { programmatic = false; changingSelection = false; }
        }

        private int SafeFirstDisplayed()
        {
            try { return view.FirstDisplayedScrollingRowIndex; } catch (Exception) { return -1; }
        }

        internal int FirstDisplayedIndex
        {
            get { FlushSync(); return Math.Max(0, SafeFirstDisplayed()); }
            set
            {
                FlushSync();
                if (view.RowCount == 0) return;
                int v = Math.Max(0, Math.Min(value, view.RowCount - 1));
                try { view.FirstDisplayedScrollingRowIndex = v; } catch (Exception) { }
                elementsDirty = true;
            }
        }

        internal List<UltraGridRow> DisplayedRows()
        {
            FlushSync();
            var res = new List<UltraGridRow>();
            int first = SafeFirstDisplayed();
            if (first < 0) return res;
            int n = view.DisplayedRowCount(true);
            for (int i = first; i < first + n && i < display.Count; i++) if (display[i].Kind != DisplayKind.BandHeader) res.Add(display[i].Row);
            return res;
        }

        internal Rectangle RowAreaRect
        {
            get
            {
                var r = view.Bounds;
                int top = view.ColumnHeadersVisible ? view.ColumnHeadersHeight : 0;
                return new Rectangle(r.X, r.Y + top, r.Width, Math.Max(0, r.Height - top));
            }
        }

        internal int HeaderHeight { get { return view.ColumnHeadersHeight; } }

        internal int RowHeightOf(UltraGridRow row)
        {
            int i = DisplayIndexOf(row);
            return i >= 0 && i < view.RowCount ? view.Rows[i].Height : view.RowTemplate.Height;
        }

        internal void ScrollRowIntoView(UltraGridRow row, bool toTop)
        {
            ShowRow(row);
            int i = DisplayIndexOf(row);
            if (i < 0) return;
            int first = SafeFirstDisplayed();
            int n = Math.Max(1, view.DisplayedRowCount(false));
            if (toTop || i < first) FirstDisplayedIndex = i;
            else if (i >= first + n) FirstDisplayedIndex = i - n + 1;
        }

        internal void ScrollRows(RowScrollAction action)
        {
            int first = SafeFirstDisplayed(), n = Math.Max(1, view.DisplayedRowCount(false));
            switch (action)
            {
                case RowScrollAction.LineUp: FirstDisplayedIndex = first - 1; break;
                case RowScrollAction.LineDown: FirstDisplayedIndex = first + 1; break;
                case RowScrollAction.PageUp: FirstDisplayedIndex = first - n; break;
                case RowScrollAction.PageDown: FirstDisplayedIndex = first + n; break;
                case RowScrollAction.Top: FirstDisplayedIndex = 0; break;
                case RowScrollAction.Bottom: FirstDisplayedIndex = view.RowCount - 1; break;
            }
        }

        internal int HorizontalOffset { get { return view.HorizontalScrollingOffset; } set { try { view.HorizontalScrollingOffset = Math.Max(0, value); } catch (Exception) { } } }

        internal void ScrollColumnIntoView(UltraGridColumn c)
        {
            int i = ViewColumnOf(c);
            if (i >= 0 && !view.Columns[i].Frozen) { try { view.FirstDisplayedScrollingColumnIndex = i; } catch (Exception) { } }
        }

        internal void InvalidateRow(UltraGridRow row)
        {
            int i;
            if (row != null && displayIndex.TryGetValue(row, out i) && i < view.RowCount) view.InvalidateRow(i);
        }

        internal int MeasureColumn(UltraGridColumn c, bool visibleOnly)
        {
            FlushSync();
            int w = TextRenderer.MeasureText(c.Header.Caption ?? "", Font).Width + 16;
            IEnumerable<UltraGridRow> src = visibleOnly ? DisplayedRows() : (c.Band == Band0 ? rows.GetAllNonGroupByRows() : display.Where(d => d.Kind == DisplayKind.Data && d.Band == c.Band).Select(d => d.Row));
            int n = 0;
            foreach (var r in src)
            {
                if (r.IsGroupByRow || r.Band != c.Band) continue;
                w = Math.Max(w, TextRenderer.MeasureText(r.Cells[c].Text ?? "", Font).Width + 10);
                if (++n > 2000) break;
            }
            return w;
        }

        internal void SelectEditorText(int start, int length)
        {
            var tb = view.EditingControl as TextBoxBase;
            if (tb == null) return;
            if (length < 0) tb.SelectAll(); else tb.Select(start, length);
        }

        // ---------------------------------------------------------------- active row and cell

        /// <summary>Moves the current cell from code; the selection stays as it is.</summary>
        private void MoveCurrent(int col, int rowIndex)
        {
            if (col < 0 || rowIndex < 0 || rowIndex >= view.RowCount || col >= view.ColumnCount) return;
            bool was = changingSelection;
            changingSelection = true;
            try { view.CurrentCell = view[col, rowIndex]; }
            catch (InvalidOperationException) { }
            catch (ArgumentException) { }
            finally { changingSelection = was; }
            if (!was) ApplySelectionToView();
        }

        private bool MoveToDisplay(int rowIndex)
        {
            if (rowIndex < 0) return false;
            int col = view.CurrentCell != null ? view.CurrentCell.ColumnIndex : FirstVisibleColumnIndex();
            MoveCurrent(col, rowIndex);
            return view.CurrentCell != null && view.CurrentCell.RowIndex == rowIndex;
        }

        private int FirstDataDisplayIndex(int from, int step)
        {
            for (int i = from; i >= 0 && i < display.Count; i += step) if (display[i].Kind == DisplayKind.Data) return i;
            return -1;
        }

        private bool MoveVertical(int delta)
        {
            var cc = view.CurrentCell;
            if (cc == null) return MoveToDisplay(FirstDataDisplayIndex(0, 1));
            if (view.IsCurrentCellInEditMode && !view.EndEdit()) return false;
            int i = FirstDataDisplayIndex(cc.RowIndex + delta, delta);
            if (i < 0) return false;
            MoveCurrent(cc.ColumnIndex, i);
            return true;
        }

        private bool MoveByTab(bool forward)
        {
            var cc = view.CurrentCell;
            var cols = view.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).Select(c => c.Index).ToList();
            if (cols.Count == 0) return false;
            if (view.IsCurrentCellInEditMode && !view.EndEdit()) return false;
            if (cc == null) return MoveToDisplay(FirstDataDisplayIndex(0, 1));
            int ci = cols.IndexOf(cc.ColumnIndex), ri = cc.RowIndex;
            while (true)
            {
                ci += forward ? 1 : -1;
                if (ci >= cols.Count) { ci = 0; ri = FirstDataDisplayIndex(ri + 1, 1); }
                else if (ci < 0) { ci = cols.Count - 1; ri = FirstDataDisplayIndex(ri - 1, -1); }
                if (ri < 0)
                {
                    if (layout.TabNavigation != TabNavigation.NextCell)
                    {
                        var f = FindForm();
                        if (f != null) f.SelectNextControl(this, forward, true, true, true);
                    }
                    return false;
                }
                var cell = CellAt(display[ri].Row, cols[ci]);
                if (cell != null && cell.Activation != Activation.Disabled) { MoveCurrent(cols[ci], ri); return true; }
                if (ri == cc.RowIndex && cols[ci] == cc.ColumnIndex) return false;
            }
        }

        private void SetActive(UltraGridRow row, UltraGridCell cell, bool fireEvents)
        {
            var oldRow = activeRow;
            var oldCell = activeCell;
            activeRow = row;
            activeCell = cell;
            if (!fireEvents) return;
            if (oldRow != row)
            {
                if (oldRow != null && oldRow.DataChanged && UpdateMode != UpdateMode.OnUpdate) oldRow.Update();
                if (row != null) OnAfterRowActivate(new RowEventArgs(row));
                InvalidateRow(oldRow);
                InvalidateRow(row);
            }
            if (oldCell != cell && cell != null) OnAfterCellActivate(EventArgs.Empty);
        }

        private void OnViewCurrentCellChanged()
        {
            if (programmatic) return;
            var cc = view.CurrentCell;
            if (cc == null || cc.RowIndex < 0 || cc.RowIndex >= display.Count) { SetActive(null, null, true); return; }
            var it = display[cc.RowIndex];
            if (it.Kind == DisplayKind.BandHeader) return;
            SetActive(it.Row, CellAt(it.Row, cc.ColumnIndex), true);
        }

        private bool AllowActivate(int col, int rowIndex)
        {
            if (programmatic || rowIndex < 0 || rowIndex >= display.Count || col < 0) return true;
            var it = display[rowIndex];
            if (it.Kind == DisplayKind.BandHeader) return false;
            if (it.Row != activeRow)
            {
                var re = new CancelableRowEventArgs(it.Row);
                OnBeforeRowActivate(re);
                if (re.Cancel) return false;
            }
            var cell = CellAt(it.Row, col);
            if (cell == null || cell == activeCell) return true;
            if (cell.Activation == Activation.Disabled) return false;
            var e = new CancelableCellEventArgs(cell);
            OnBeforeCellActivate(e);
            return !e.Cancel;
        }

        // ---------------------------------------------------------------- selection

        /// <summary>Makes the given rows and cells the selection; BeforeSelectChange may refuse it.</summary>
        internal bool ChangeSelection(List<UltraGridRow> newRows, List<UltraGridCell> newCells)
        {
            if (changingSelection) return false;
            bool rowsSame = newRows.Count == selected.Rows.List.Count && newRows.All(selected.Rows.List.Contains);
            bool cellsSame = newCells.Count == selected.Cells.List.Count && newCells.All(selected.Cells.List.Contains);
            if (rowsSame && cellsSame) return true;
            var type = !rowsSame ? typeof(UltraGridRow) : typeof(UltraGridCell);
            var next = new Selected(this);
            next.Rows.List.AddRange(newRows);
            next.Cells.List.AddRange(newCells);
            var be = new BeforeSelectChangeEventArgs(type, next);
            OnBeforeSelectChange(be);
            if (be.Cancel) { ApplySelectionToView(); return false; }
            var changed = selected.Rows.List.Union(newRows).ToList();
            selected.Rows.List.Clear(); selected.Rows.List.AddRange(newRows);
            selected.Cells.List.Clear(); selected.Cells.List.AddRange(newCells);
            ApplySelectionToView();
            foreach (var r in changed) InvalidateRow(r);
            OnAfterSelectChange(new AfterSelectChangeEventArgs(type));
            return true;
        }

        private void ApplySelectionToView()
        {
            bool was = changingSelection;
            changingSelection = true;
            try
            {
                view.ClearSelection();
                foreach (var r in selected.Rows.List)
                {
                    int i;
                    if (displayIndex.TryGetValue(r, out i) && i < view.RowCount) view.Rows[i].Selected = true;
                }
                foreach (var c in selected.Cells.List)
                {
                    int i; int col = ViewColumnOf(c.Column);
                    if (col >= 0 && displayIndex.TryGetValue(c.Row, out i) && i < view.RowCount) view[col, i].Selected = true;
                }
            }
            finally { changingSelection = was; }
        }

        private void OnViewSelectionChanged()
        {
            // A grid being disposed clears its view's selection; that is no change of the user's.
            if (changingSelection || programmatic || Disposing || IsDisposed) return;
            var newRows = new List<UltraGridRow>();
            var newCells = new List<UltraGridCell>();
            foreach (DataGridViewRow r in view.SelectedRows)
                if (r.Index >= 0 && r.Index < display.Count && display[r.Index].Kind != DisplayKind.BandHeader) newRows.Add(display[r.Index].Row);
            // The current cell alone counts as active, not as selected.
            bool onlyCurrent = view.SelectedCells.Count == 1 && view.SelectedCells[0] == view.CurrentCell;
            if (view.SelectionMode != DataGridViewSelectionMode.FullRowSelect && !onlyCurrent)
                foreach (DataGridViewCell c in view.SelectedCells)
                {
                    if (c.RowIndex < 0 || c.RowIndex >= display.Count || view.Rows[c.RowIndex].Selected) continue;
                    var cell = CellAt(display[c.RowIndex].Row, c.ColumnIndex);
                    if (cell != null) newCells.Add(cell);
                }
            newRows = newRows.OrderBy(r => DisplayIndexOf(r)).ToList();
            ChangeSelection(newRows, newCells);
        }

        // ---------------------------------------------------------------- appearance

        private AppearanceData ResolveRowAppearance(UltraGridRow row, int displayIdx)
        {
            var a = new AppearanceData();
            var band = row.Band;
            var own = band.OwnOverride;
            if (row.IsGroupByRow)
            {
                if (own != null) a.Merge(own.GroupByRowAppearanceIfSet);
                a.Merge(layout.Override.GroupByRowAppearanceIfSet);
                if (a.BackColor.IsEmpty) a.BackColor = SystemColors.Control;
                return a;
            }
            if (row == activeRow)
            {
                if (own != null) a.Merge(own.ActiveRowAppearanceIfSet);
                a.Merge(layout.Override.ActiveRowAppearanceIfSet);
            }
            a.Merge(row.AppearanceIfSet);
            if (displayIdx % 2 == 1)
            {
                if (own != null) a.Merge(own.RowAlternateAppearanceIfSet);
                a.Merge(layout.Override.RowAlternateAppearanceIfSet);
            }
            if (own != null) a.Merge(own.RowAppearanceIfSet);
            a.Merge(layout.Override.RowAppearanceIfSet);
            return a;
        }

        private AppearanceData ResolveCellAppearance(UltraGridCell cell, int displayIdx)
        {
            var a = new AppearanceData();
            AppearanceData over;
            if (rowOverrides.TryGetValue(displayIdx, out over)) a.Merge2(over);
            a.Merge(cell.AppearanceIfSet);
            a.Merge(cell.Row.CellAppearanceIfSet);
            if (cell == activeCell)
            {
                if (cell.Band.OwnOverride != null) a.Merge(cell.Band.OwnOverride.ActiveCellAppearanceIfSet);
                a.Merge(layout.Override.ActiveCellAppearanceIfSet);
            }
            a.Merge(cell.Column.CellAppearanceIfSet);
            var row = ResolveRowAppearance(cell.Row, displayIdx);
            a.Merge2(row);
            if (cell.Band.OwnOverride != null) a.Merge(cell.Band.OwnOverride.CellAppearanceIfSet);
            a.Merge(layout.Override.CellAppearanceIfSet);
            a.Merge(layout.AppearanceIfSet);
            return a;
        }

        private AppearanceData SelectedAppearance(UltraGridBand band)
        {
            var a = new AppearanceData();
            if (band.OwnOverride != null) a.Merge(band.OwnOverride.SelectedRowAppearanceIfSet);
            a.Merge(layout.Override.SelectedRowAppearanceIfSet);
            if (a.BackColor.IsEmpty) a.BackColor = SystemColors.Highlight;
            if (a.ForeColor.IsEmpty) a.ForeColor = SystemColors.HighlightText;
            return a;
        }

        private static DataGridViewContentAlignment ToAlignment(HAlign h, VAlign v)
        {
            int col = h == HAlign.Center ? 1 : h == HAlign.Right ? 2 : 0;
            int row = v == VAlign.Top ? 0 : v == VAlign.Bottom ? 2 : 1;
            return (DataGridViewContentAlignment)(1 << (row * 4 + col));
        }

        // ---------------------------------------------------------------- element tree

        internal UltraGridUIElement GetRootElement()
        {
            FlushSync();
            if (rootElement == null || elementsDirty) BuildElements();
            return rootElement;
        }

        private void BuildElements()
        {
            elementsDirty = false;
            var root = new UltraGridUIElement(this) { Rect = ClientRectangle };
            rootElement = root;
            rowElements = new Dictionary<UltraGridRow, UIElement>();
            var cf = CreationFilter;
            if (cf != null && cf.BeforeCreateChildElements(root)) { root.TakenOver = true; return; }
            var off = view.Location;
            if (groupBox.Visible)
                root.ChildElements.Add(new GroupByBoxUIElement(root) { Rect = groupBox.Bounds });
            var da = new DataAreaUIElement(root) { Rect = view.Bounds };
            root.ChildElements.Add(da);
            if (view.ColumnHeadersVisible)
            {
                for (int i = 0; i < view.Columns.Count; i++)
                {
                    var r = view.GetCellDisplayRectangle(i, -1, true);
                    if (r.Width <= 0) continue;
                    r.Offset(off);
                    var col = (UltraGridColumn)view.Columns[i].Tag;
                    var he = new HeaderUIElement(da, col.Header) { Rect = r };
                    da.ChildElements.Add(he);
                    if (cf == null || !cf.BeforeCreateChildElements(he))
                    {
                        int right = HeaderGlyphWidth(col);
                        he.ChildElements.Add(new TextUIElement(he, col.Header.Caption) { Rect = new Rectangle(r.X + 3, r.Y, Math.Max(0, r.Width - 6 - right), r.Height), TextVAlign = VAlign.Middle });
                        if (cf != null) cf.AfterCreateChildElements(he);
                    }
                }
            }
            int first = SafeFirstDisplayed();
            if (first >= 0 && view.Columns.Count > 0)
            {
                int n = view.DisplayedRowCount(true);
                for (int i = first; i < first + n && i < display.Count; i++)
                {
                    var it = display[i];
                    var rr = view.GetRowDisplayRectangle(i, false);
                    if (rr.Height <= 0) continue;
                    rr.Offset(off);
                    if (it.Kind == DisplayKind.GroupBy)
                    {
                        var g = (UltraGridGroupByRow)it.Row;
                        var ge = new GroupByRowUIElement(da, g) { Rect = rr };
                        ge.ChildElements.Add(new GroupByRowDescriptionUIElement(ge, g) { Rect = rr });
                        da.ChildElements.Add(ge);
                        rowElements[g] = ge;
                        continue;
                    }
                    if (it.Kind != DisplayKind.Data) continue;
                    var re = new RowUIElement(da, it.Row) { Rect = rr };
                    da.ChildElements.Add(re);
                    rowElements[it.Row] = re;
                    if (cf != null && cf.BeforeCreateChildElements(re)) continue;
                    if (view.RowHeadersVisible)
                        re.ChildElements.Add(new RowSelectorUIElement(re, it.Row) { Rect = new Rectangle(rr.X, rr.Y, view.RowHeadersWidth, rr.Height) });
                    for (int c = 0; c < view.Columns.Count; c++)
                    {
                        var cr = view.GetCellDisplayRectangle(c, i, true);
                        if (cr.Width <= 0) continue;
                        var cell = CellAt(it.Row, c);
                        if (cell == null) continue;
                        cr.Offset(off);
                        re.ChildElements.Add(new CellUIElement(re, cell) { Rect = cr });
                    }
                    if (cf != null) cf.AfterCreateChildElements(re);
                }
            }
            if (cf != null) cf.AfterCreateChildElements(root);
        }

        private int HeaderGlyphWidth(UltraGridColumn col)
        {
            int w = 0;
            if (col.SortIndicator == SortIndicator.Ascending || col.SortIndicator == SortIndicator.Descending) w += 12;
            if (col.Band != null && col.Band.AllowRowFiltering && col.AllowRowFiltering != DefaultableBoolean.False) w += 14;
            return w;
        }

        internal UIElement ElementOfRow(UltraGridRow row)
        {
            GetRootElement();
            UIElement e;
            return rowElements.TryGetValue(row, out e) ? e : null;
        }

        private Rectangle FilterIconRect(Rectangle header) { return new Rectangle(header.Right - 15, header.Top + (header.Height - 12) / 2, 12, 12); }

        // ---------------------------------------------------------------- the inner DataGridView

        /// <summary>The DataGridView the grid shows its rows on (virtual mode).</summary>
        private sealed class GridView : DataGridView
        {
            private readonly UltraGrid g;
            private Point dragStart;
            private bool dragArmed, dragRaised;
            private int deferredSelectRow = -1;

            public GridView(UltraGrid owner)
            {
                g = owner;
                VirtualMode = true;
                AllowUserToAddRows = false;
                AllowUserToDeleteRows = false;
                AllowUserToResizeRows = false;
                RowHeadersWidth = 22;
                EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
                BorderStyle = BorderStyle.FixedSingle;
                EnableHeadersVisualStyles = false;
                ShowCellToolTips = false;
                DoubleBuffered = true;
                StandardTab = false;
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
                ColumnHeadersHeight = Math.Max(20, Font.Height + 8);
            }

            private MouseEventArgs ToGrid(MouseEventArgs e) { return new MouseEventArgs(e.Button, e.Clicks, e.X + Left, e.Y + Top, e.Delta); }

            private DisplayItem Item(int rowIndex) { return rowIndex >= 0 && rowIndex < g.display.Count ? g.display[rowIndex] : null; }

            protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
            {
                base.OnCellValueNeeded(e);
                var it = Item(e.RowIndex);
                if (it == null || it.Kind != DisplayKind.Data) { e.Value = null; return; }
                var cell = g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null) { e.Value = null; return; }
                var dc = Columns[e.ColumnIndex];
                if (dc is DataGridViewCheckBoxColumn)
                {
                    object v = cell.Value;
                    try { e.Value = v != null && !(v is DBNull) && Convert.ToBoolean(v, CultureInfo.InvariantCulture); } catch (Exception) { e.Value = false; }
                }
                else if (dc is DataGridViewImageColumn) e.Value = ToImage(cell.Value, g.ImageList);
                else if (dc is DataGridViewComboBoxColumn)
                {
                    string t = cell.Text;
                    e.Value = ((DataGridViewComboBoxColumn)dc).Items.Contains(t) ? t : null;
                }
                else e.Value = cell.Text;
            }

            private static Image ToImage(object v, ImageList list)
            {
                var bytes = v as byte[];
                if (bytes != null && bytes.Length > 0) { try { return Image.FromStream(new MemoryStream(bytes)); } catch (ArgumentException) { return null; } }
                // Mono draws its error picture for an image cell without a value: an empty cell gets a blank one.
                return Util.ResolveImage(v, list) ?? BlankImage;
            }

            private static readonly Image BlankImage = new Bitmap(1, 1);

            protected override void OnCellValuePushed(DataGridViewCellValueEventArgs e)
            {
                base.OnCellValuePushed(e);
                var it = Item(e.RowIndex);
                if (it == null || it.Kind != DisplayKind.Data) return;
                var cell = g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null) return;
                object v = e.Value;
                var vl = cell.ValueList ?? cell.Column.ValueList;
                if (vl != null && Columns[e.ColumnIndex] is DataGridViewComboBoxColumn)
                {
                    int idx = -1;
                    object dv = vl.GetValue(v as string, ref idx);
                    if (idx >= 0) v = dv;
                    else if (cell.Column.Style == ColumnStyle.DropDownValidate || cell.Column.Style == ColumnStyle.DropDownList) return;
                }
                if (ValueList.ValuesEqual(cell.Value, v) && !(v is string && cell.Value is string == false && !cell.Column.IsBound)) return;
                cell.SetValue(v, false);
            }

            protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
            {
                base.OnCellBeginEdit(e);
                var it = Item(e.RowIndex);
                var cell = it == null ? null : g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null || !cell.CanEnterEditMode) { e.Cancel = true; return; }
                var ce = new CancelEventArgs();
                var h = g.BeforeEnterEditMode;
                if (h != null) h(g, ce);
                e.Cancel = ce.Cancel;
            }

            private readonly HashSet<Control> keyHooked = new HashSet<Control>();

            protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
            {
                base.OnEditingControlShowing(e);
                if (e.Control != null && keyHooked.Add(e.Control)) e.Control.KeyDown += EditorKeyDown;
                var h = g.AfterEnterEditMode;
                if (h != null) h(g, EventArgs.Empty);
            }

            protected override void OnCellEndEdit(DataGridViewCellEventArgs e)
            {
                base.OnCellEndEdit(e);
                var h = g.AfterExitEditMode;
                if (h != null) h(g, EventArgs.Empty);
            }

            protected override void OnCurrentCellDirtyStateChanged(EventArgs e)
            {
                base.OnCurrentCellDirtyStateChanged(e);
                if (!IsCurrentCellDirty || CurrentCell == null) return;
                var dc = Columns[CurrentCell.ColumnIndex];
                if (dc is DataGridViewCheckBoxColumn || dc is DataGridViewComboBoxColumn) CommitEdit(DataGridViewDataErrorContexts.Commit);
                if (g.activeCell != null) g.OnCellChange(new CellEventArgs(g.activeCell));
            }

            protected override void OnDataError(bool displayErrorDialogIfNoHandler, DataGridViewDataErrorEventArgs e)
            {
                e.ThrowException = false;
                var it = Item(e.RowIndex);
                if (e.Exception != null && it != null && it.Kind == DisplayKind.Data && (e.Context & DataGridViewDataErrorContexts.Commit) != 0)
                    g.RaiseDataError(e.Exception, it.Row);
            }

            protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
            {
                base.OnCellFormatting(e);
                var it = Item(e.RowIndex);
                if (it == null) return;
                if (it.Kind != DisplayKind.Data)
                {
                    var ga = g.ResolveRowAppearance(it.Row, e.RowIndex);
                    e.CellStyle.BackColor = ga.BackColor;
                    e.CellStyle.SelectionBackColor = SystemColors.Highlight;
                    return;
                }
                var cell = g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null) { e.CellStyle.BackColor = BackgroundColor; return; }
                var a = g.ResolveCellAppearance(cell, e.RowIndex);
                if (!a.BackColor.IsEmpty) e.CellStyle.BackColor = a.BackColor;
                if (!a.ForeColor.IsEmpty) e.CellStyle.ForeColor = a.ForeColor;
                if (a.FontData.IsSet) e.CellStyle.Font = a.FontData.CreateFont(e.CellStyle.Font ?? Font);
                if (a.TextHAlign != 0 || a.TextVAlign != 0) e.CellStyle.Alignment = ToAlignment(a.TextHAlign, a.TextVAlign);
                var sel = g.SelectedAppearance(it.Row.Band);
                AppearanceData over;
                bool overridden = g.rowOverrides.TryGetValue(e.RowIndex, out over) && !over.BackColor.IsEmpty;
                e.CellStyle.SelectionBackColor = overridden ? over.BackColor : sel.BackColor;
                e.CellStyle.SelectionForeColor = overridden && !over.ForeColor.IsEmpty ? over.ForeColor : sel.ForeColor;
                if (it.Row.Band.CellMultiLine || cell.Column.CellMultiLine == DefaultableBoolean.True) e.CellStyle.WrapMode = DataGridViewTriState.True;
                int pad = LeftPad(it, e.ColumnIndex);
                if (pad > 0) e.CellStyle.Padding = new Padding(pad, 0, 0, 0);
                if (Util.ResolveImage(a.Image, g.ImageList) != null && !(Columns[e.ColumnIndex] is DataGridViewImageColumn))
                    e.CellStyle.Padding = new Padding(e.CellStyle.Padding.Left + 18, 0, 0, 0);
            }

            private int LeftPad(DisplayItem it, int col)
            {
                if (col != g.FirstVisibleColumnIndex()) return 0;
                int pad = it.Level * Indent;
                if (HasExpander(it)) pad += 14;
                return pad;
            }

            private static bool HasExpander(DisplayItem it)
            {
                if (it.Kind == DisplayKind.GroupBy) return true;
                if (it.Kind != DisplayKind.Data) return false;
                return it.Row.ChildBands != null && it.Row.HasChild();
            }

            /// <summary>Enter, Tab and Escape in a cell editor: the key mappings first, else the
            /// grid's own moves (the editor would otherwise keep them).</summary>
            private void EditorKeyDown(object sender, KeyEventArgs e)
            {
                if (e.KeyCode != Keys.Enter && e.KeyCode != Keys.Tab && e.KeyCode != Keys.Escape) return;
                e.Handled = true;
                e.SuppressKeyPress = true;
                if (e.KeyCode == Keys.Escape) { CancelEdit(); EndEdit(); return; }
                if (g.ProcessKeyMapping(e.KeyData)) return;
                if (e.KeyCode == Keys.Tab) { g.MoveByTab(!e.Shift); return; }
                if (!EndEdit()) return;
                g.MoveVertical(1);
            }

            private Rectangle ExpanderRect(Rectangle cellBounds, int level)
            {
                return new Rectangle(cellBounds.X + level * Indent + 2, cellBounds.Y + (cellBounds.Height - 9) / 2, 9, 9);
            }

            private static void DrawExpander(Graphics gr, Rectangle r, bool expanded)
            {
                gr.FillRectangle(SystemBrushes.Window, r);
                gr.DrawRectangle(SystemPens.ControlDark, r);
                int my = r.Y + r.Height / 2, mx = r.X + r.Width / 2;
                gr.DrawLine(SystemPens.ControlText, r.X + 2, my, r.Right - 2, my);
                if (!expanded) gr.DrawLine(SystemPens.ControlText, mx, r.Y + 2, mx, r.Bottom - 2);
            }

            protected override void OnRowPrePaint(DataGridViewRowPrePaintEventArgs e)
            {
                base.OnRowPrePaint(e);
                g.rowOverrides.Remove(e.RowIndex);
                var it = Item(e.RowIndex);
                if (it == null || it.Kind == DisplayKind.BandHeader || g.DrawFilter == null) return;
                var el = g.ElementOfRow(it.Row);
                if (el == null) return;
                var ad = g.ResolveRowAppearance(it.Row, e.RowIndex);
                Color b0 = ad.BackColor, f0 = ad.ForeColor;
                var st = e.Graphics.Save();
                e.Graphics.TranslateTransform(-Left, -Top);
                bool handled = el.FilterPhase(e.Graphics, DrawPhase.BeforeDrawElement, ad);
                e.Graphics.Restore(st);
                if (handled) { e.Handled = true; return; }
                if (ad.BackColor != b0 || ad.ForeColor != f0)
                {
                    var over = new AppearanceData();
                    if (ad.BackColor != b0) over.BackColor = ad.BackColor;
                    if (ad.ForeColor != f0) over.ForeColor = ad.ForeColor;
                    g.rowOverrides[e.RowIndex] = over;
                }
            }

            protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
            {
                base.OnCellPainting(e);
                if (e.Handled) return;
                if (e.RowIndex == -1 && e.ColumnIndex >= 0) { PaintHeader(e); return; }
                var it = Item(e.RowIndex);
                if (it == null || e.ColumnIndex < 0) return;
                if (it.Kind != DisplayKind.Data)
                {
                    using (var b = new SolidBrush(e.CellStyle.BackColor.IsEmpty ? SystemColors.Control : e.CellStyle.BackColor)) e.Graphics.FillRectangle(b, e.CellBounds);
                    e.Handled = true;
                    return;
                }
                var cell = g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null)
                {
                    e.PaintBackground(e.ClipBounds, false);
                    e.Handled = true;
                    return;
                }
                if (g.DrawFilter != null)
                {
                    var el = g.ElementOfRow(it.Row);
                    var ce = el == null ? null : el.GetDescendant(typeof(CellUIElement), cell);
                    if (ce != null)
                    {
                        var st = e.Graphics.Save();
                        e.Graphics.TranslateTransform(-Left, -Top);
                        bool handled = ce.FilterPhase(e.Graphics, DrawPhase.BeforeDrawElement, g.ResolveCellAppearance(cell, e.RowIndex));
                        e.Graphics.Restore(st);
                        if (handled) { e.Handled = true; return; }
                    }
                }
                bool expander = e.ColumnIndex == g.FirstVisibleColumnIndex() && HasExpander(it);
                Image img = cell == null || Columns[e.ColumnIndex] is DataGridViewImageColumn ? null : Util.ResolveImage(g.ResolveCellAppearance(cell, e.RowIndex).Image, g.ImageList);
                if (!expander && img == null) return;
                e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
                if (expander) DrawExpander(e.Graphics, ExpanderRect(e.CellBounds, it.Level), it.Row.Expanded);
                if (img != null)
                {
                    int x = e.CellBounds.X + 2 + LeftPad(it, e.ColumnIndex);
                    int h = Math.Min(16, e.CellBounds.Height - 2);
                    e.Graphics.DrawImage(img, new Rectangle(x, e.CellBounds.Y + (e.CellBounds.Height - h) / 2, h, h));
                }
                e.Handled = true;
            }

            private void PaintHeader(DataGridViewCellPaintingEventArgs e)
            {
                var col = (UltraGridColumn)Columns[e.ColumnIndex].Tag;
                var root = g.GetRootElement();
                var he = root.GetDescendant(typeof(HeaderUIElement), col.Header);
                if (he != null && g.DrawFilter != null)
                {
                    var st = e.Graphics.Save();
                    e.Graphics.TranslateTransform(-Left, -Top);
                    bool handled = he.FilterPhase(e.Graphics, DrawPhase.BeforeDrawElement, g.HeaderAppearance(col));
                    e.Graphics.Restore(st);
                    if (handled) { e.Handled = true; return; }
                }
                e.PaintBackground(e.ClipBounds, false);
                var r = e.CellBounds;
                int x = r.Right - 4;
                if (col.Band.AllowRowFiltering && col.AllowRowFiltering != DefaultableBoolean.False)
                {
                    var fr = g.FilterIconRect(r);
                    bool active = col.Band.ColumnFilters[col].FilterConditions.Count > 0;
                    var pts = new[] { new Point(fr.X + 2, fr.Y + 3), new Point(fr.Right - 2, fr.Y + 3), new Point(fr.X + fr.Width / 2, fr.Bottom - 3) };
                    e.Graphics.FillPolygon(active ? Brushes.RoyalBlue : SystemBrushes.ControlDark, pts);
                    x = fr.X - 2;
                }
                if (col.SortIndicator == SortIndicator.Ascending || col.SortIndicator == SortIndicator.Descending)
                {
                    int cy = r.Y + r.Height / 2;
                    var pts = col.SortIndicator == SortIndicator.Ascending
                        ? new[] { new Point(x - 9, cy + 3), new Point(x - 1, cy + 3), new Point(x - 5, cy - 3) }
                        : new[] { new Point(x - 9, cy - 3), new Point(x - 1, cy - 3), new Point(x - 5, cy + 3) };
                    e.Graphics.FillPolygon(SystemBrushes.ControlDarkDark, pts);
                }
                e.Handled = true;
            }

            protected override void OnRowPostPaint(DataGridViewRowPostPaintEventArgs e)
            {
                base.OnRowPostPaint(e);
                var it = Item(e.RowIndex);
                if (it == null || it.Kind == DisplayKind.Data) return;
                var rb = e.RowBounds;
                int x0 = RowHeadersVisible ? rb.X + RowHeadersWidth : rb.X;
                if (it.Kind == DisplayKind.GroupBy)
                {
                    var gr = (UltraGridGroupByRow)it.Row;
                    var a = g.ResolveRowAppearance(gr, e.RowIndex);
                    bool sel = g.selected.Rows.Contains(gr);
                    var area = new Rectangle(x0, rb.Y, Math.Max(0, rb.Right - x0), rb.Height - 1);
                    using (var b = new SolidBrush(sel ? SystemColors.Highlight : a.BackColor)) e.Graphics.FillRectangle(b, area);
                    e.Graphics.DrawLine(SystemPens.ControlDark, area.X, area.Bottom, area.Right, area.Bottom);
                    var exp = ExpanderRect(new Rectangle(x0 - HorizontalScrollingOffset, rb.Y, 0, rb.Height), it.Level);
                    DrawExpander(e.Graphics, exp, gr.Expanded);
                    var font = a.FontData.IsSet ? a.FontData.CreateFont(Font) : new Font(Font, FontStyle.Bold);
                    var tr = new Rectangle(exp.Right + 6, rb.Y, Math.Max(0, rb.Right - exp.Right - 6), rb.Height);
                    TextRenderer.DrawText(e.Graphics, gr.DescriptionText, font, tr, sel ? SystemColors.HighlightText : (a.ForeColor.IsEmpty ? SystemColors.ControlText : a.ForeColor), TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
                }
                else
                {
                    var area = new Rectangle(x0, rb.Y, Math.Max(0, rb.Right - x0), rb.Height - 1);
                    e.Graphics.FillRectangle(SystemBrushes.Control, area);
                    var cols = it.Band.Columns.VisibleOrdered();
                    for (int i = 0; i < Columns.Count && i < cols.Count; i++)
                    {
                        var cr = GetCellDisplayRectangle(i, e.RowIndex, false);
                        if (cr.Width <= 0) continue;
                        if (i == g.FirstVisibleColumnIndex()) { cr.X += it.Level * Indent; cr.Width -= it.Level * Indent; }
                        ControlPaint.DrawBorder3D(e.Graphics, cr, Border3DStyle.Etched, Border3DSide.Right | Border3DSide.Bottom);
                        TextRenderer.DrawText(e.Graphics, cols[i].Header.Caption, Font, cr, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
                    }
                }
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                g.FlushSync();
                g.elementsDirty = true;
                var root = g.GetRootElement();
                if (root.TakenOver)
                {
                    e.Graphics.Clear(BackgroundColor);
                }
                else
                {
                    base.OnPaint(e);
                }
                var st = e.Graphics.Save();
                e.Graphics.TranslateTransform(-Left, -Top);
                root.Draw(e.Graphics, e.ClipRectangle);
                e.Graphics.Restore(st);
            }

            protected override bool SetCurrentCellAddressCore(int columnIndex, int rowIndex, bool setAnchorCellAddress, bool validateCurrentCell, bool throughMouseClick)
            {
                if (!g.AllowActivate(columnIndex, rowIndex)) return false;
                return base.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick);
            }

            protected override void OnCurrentCellChanged(EventArgs e)
            {
                base.OnCurrentCellChanged(e);
                g.OnViewCurrentCellChanged();
            }

            protected override void OnSelectionChanged(EventArgs e)
            {
                base.OnSelectionChanged(e);
                g.OnViewSelectionChanged();
            }

            // Mono binds the view again when a parent changes and moves its current cell: that is
            // no selection of the user's.
            protected override void OnBindingContextChanged(EventArgs e)
            {
                bool was = g.programmatic;
                g.programmatic = true;
                try { base.OnBindingContextChanged(e); }
                finally { g.programmatic = was; }
            }

            protected override void OnScroll(ScrollEventArgs e) { base.OnScroll(e); g.elementsDirty = true; }
            protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); g.elementsDirty = true; }

            protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e)
            {
                base.OnColumnWidthChanged(e);
                g.elementsDirty = true;
                if (g.inSync || g.programmatic) return;
                var col = (UltraGridColumn)e.Column.Tag;
                if (col == null || AutoSizeColumnsMode == DataGridViewAutoSizeColumnsMode.Fill) return;
                if (e.Column.AutoSizeMode == DataGridViewAutoSizeColumnMode.Fill) return;
                col.SetWidthQuiet(e.Column.Width);
                g.OnAfterColPosChanged(new AfterColPosChangedEventArgs(PosChanged.Sized, new[] { col.Header }));
            }

            protected override void OnColumnDisplayIndexChanged(DataGridViewColumnEventArgs e)
            {
                base.OnColumnDisplayIndexChanged(e);
                g.elementsDirty = true;
                if (g.inSync || g.programmatic || Columns.Count == 0) return;
                if (moving) return;
                moving = true;
                BeginInvoke((Action)(() =>
                {
                    moving = false;
                    var order = Columns.Cast<DataGridViewColumn>().OrderBy(c => c.DisplayIndex).Select(c => (UltraGridColumn)c.Tag).ToList();
                    var band = g.Band0;
                    if (band == null) return;
                    var hidden = band.Columns.List.Where(c => !order.Contains(c)).OrderBy(c => c.Header.VisiblePosition).ToList();
                    int p = 0;
                    foreach (var c in order) c.Header.VisiblePositionRaw = p++;
                    foreach (var c in hidden) c.Header.VisiblePositionRaw = p++;
                    g.OnAfterColPosChanged(new AfterColPosChangedEventArgs(PosChanged.Moved, order.Select(c => c.Header).ToArray()));
                }));
            }
            private bool moving;

            protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
            {
                var it = Item(e.RowIndex);
                if (it != null && e.Button == MouseButtons.Left && e.ColumnIndex >= 0 && HasExpander(it) && (it.Kind == DisplayKind.GroupBy || e.ColumnIndex == g.FirstVisibleColumnIndex()))
                {
                    var bounds = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
                    if (it.Kind == DisplayKind.GroupBy) bounds = new Rectangle((RowHeadersVisible ? RowHeadersWidth : 0) - HorizontalScrollingOffset, bounds.Y, 0, bounds.Height);
                    var er = ExpanderRect(bounds, it.Level);
                    er.Inflate(3, 3);
                    var p = new Point(bounds.X + e.X, bounds.Y + e.Y);
                    if (it.Kind == DisplayKind.GroupBy) p = PointToClient(MousePosition);
                    if (er.Contains(p)) { Toggle(it.Row); return; }
                }
                base.OnCellMouseDown(e);
            }

            private void Toggle(UltraGridRow row)
            {
                row.Expanded = !row.Expanded;
                if (row.Expanded) { var h = g.AfterRowExpanded; if (h != null) h(g, new RowEventArgs(row)); }
                else { var h = g.AfterRowCollapsed; if (h != null) h(g, new RowEventArgs(row)); }
            }

            protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
            {
                base.OnCellMouseClick(e);
                if (e.Button != MouseButtons.Left) return;
                var it = Item(e.RowIndex);
                if (it == null || it.Kind != DisplayKind.Data || e.ColumnIndex < 0) return;
                var cell = g.CellAt(it.Row, e.ColumnIndex);
                if (cell == null) return;
                g.OnClickCell(new CellEventArgs(cell));
                if (Columns[e.ColumnIndex] is DataGridViewButtonColumn) { var h = g.ClickCellButton; if (h != null) h(g, new CellEventArgs(cell)); }
                else if (cell.CanEnterEditMode && !IsCurrentCellInEditMode && CurrentCell != null && CurrentCell.ColumnIndex == e.ColumnIndex && CurrentCell.RowIndex == e.RowIndex)
                {
                    var cca = cell.Column.CellClickAction != CellClickAction.Default ? cell.Column.CellClickAction : cell.Band.CellClickAction;
                    if (cca == CellClickAction.Edit || cca == CellClickAction.EditAndSelectText || cca == CellClickAction.Default) BeginEdit(cca == CellClickAction.EditAndSelectText);
                }
            }

            protected override void OnCellMouseDoubleClick(DataGridViewCellMouseEventArgs e)
            {
                base.OnCellMouseDoubleClick(e);
                var it = Item(e.RowIndex);
                if (it == null || e.Button != MouseButtons.Left) return;
                if (it.Kind == DisplayKind.GroupBy) { Toggle(it.Row); return; }
                if (it.Kind == DisplayKind.Data && e.RowIndex >= 0) g.OnDoubleClickRow(new DoubleClickRowEventArgs(it.Row));
            }

            protected override void OnMouseDown(MouseEventArgs e)
            {
                g.OnMouseDown(ToGrid(e));
                dragArmed = false; dragRaised = false; deferredSelectRow = -1;
                var hit = HitTest(e.X, e.Y);
                headerDown = hit.Type == DataGridViewHitTestType.ColumnHeader ? hit.ColumnIndex : -1;
                headerDownAt = e.Location;
                if (e.Button == MouseButtons.Left && hit.RowIndex >= 0 && hit.Type != DataGridViewHitTestType.ColumnHeader)
                {
                    var it = Item(hit.RowIndex);
                    if (it != null && g.selected.Rows.Contains(it.Row))
                    {
                        dragArmed = true;
                        dragStart = e.Location;
                        if (g.selected.Rows.Count > 1 && ModifierKeys == Keys.None)
                        {
                            deferredSelectRow = hit.RowIndex;
                            if (!Focused) Focus();
                            return;
                        }
                    }
                }
                // A right click on a selected row keeps the selection (for its context menu).
                if (e.Button == MouseButtons.Right && hit.RowIndex >= 0 && Item(hit.RowIndex) != null && g.selected.Rows.Contains(Item(hit.RowIndex).Row))
                {
                    if (!Focused) Focus();
                    return;
                }
                base.OnMouseDown(e);
            }

            protected override void OnMouseMove(MouseEventArgs e)
            {
                base.OnMouseMove(e);
                g.OnMouseMove(ToGrid(e));
                if (dragArmed && !dragRaised && e.Button == MouseButtons.Left)
                {
                    var ds = SystemInformation.DragSize;
                    if (Math.Abs(e.X - dragStart.X) > ds.Width / 2 || Math.Abs(e.Y - dragStart.Y) > ds.Height / 2)
                    {
                        dragRaised = true;
                        deferredSelectRow = -1;
                        g.OnSelectionDrag(new CancelEventArgs());
                    }
                }
            }

            /// <summary>A click on a column header (press and release on it, not on its edge) sorts or filters.</summary>
            private void HeaderClick(MouseEventArgs e)
            {
                if (e.Button != MouseButtons.Left || headerDown < 0) return;
                var hit = HitTest(e.X, e.Y);
                int col = headerDown;
                headerDown = -1;
                if (hit.Type != DataGridViewHitTestType.ColumnHeader || hit.ColumnIndex != col || Math.Abs(e.X - headerDownAt.X) > 3) return;
                var hr = GetCellDisplayRectangle(col, -1, false);
                if (e.X < hr.X + 4 || e.X > hr.Right - 4) return;
                // A button a creation filter put in the header takes the click.
                var hitEl = g.GetRootElement().ElementFromPoint(new Point(e.X + Left, e.Y + Top));
                var button = hitEl == null ? null : hitEl.GetAncestor(typeof(ButtonUIElement));
                if (button != null) { button.OnClick(e); return; }
                var c = (UltraGridColumn)Columns[col].Tag;
                if (c.Band.AllowRowFiltering && c.AllowRowFiltering != DefaultableBoolean.False && g.FilterIconRect(hr).Contains(e.Location))
                {
                    g.ShowFilterDropDown(c, new Point(e.X, hr.Bottom));
                    return;
                }
                g.HeaderClicked(c, (ModifierKeys & Keys.Control) != 0);
            }
            private int headerDown = -1;
            private Point headerDownAt;

            protected override void OnMouseUp(MouseEventArgs e)
            {
                HeaderClick(e);
                if (deferredSelectRow >= 0 && !dragRaised)
                {
                    var it = Item(deferredSelectRow);
                    if (it != null)
                    {
                        var hit = HitTest(dragStart.X, dragStart.Y);
                        g.MoveCurrent(Math.Max(0, hit.ColumnIndex), deferredSelectRow);
                        g.ChangeSelection(new List<UltraGridRow> { it.Row }, new List<UltraGridCell>());
                    }
                }
                deferredSelectRow = -1;
                dragArmed = false;
                base.OnMouseUp(e);
                g.OnMouseUp(ToGrid(e));
            }

            protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); g.OnMouseClick(ToGrid(e)); }
            protected override void OnMouseDoubleClick(MouseEventArgs e) { base.OnMouseDoubleClick(e); g.OnMouseDoubleClick(ToGrid(e)); }
            protected override void OnClick(EventArgs e) { base.OnClick(e); g.OnClick(e); }
            protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); g.OnDoubleClick(e); }
            protected override void OnMouseEnter(EventArgs e) { base.OnMouseEnter(e); g.OnMouseEnter(e); }
            protected override void OnMouseLeave(EventArgs e) { base.OnMouseLeave(e); g.OnMouseLeave(e); }
            protected override void OnMouseHover(EventArgs e) { base.OnMouseHover(e); g.OnMouseHover(e); }
            protected override void OnMouseWheel(MouseEventArgs e) { base.OnMouseWheel(e); g.elementsDirty = true; }
            protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); g.ForwardGotFocus(e); }
            protected override void OnLostFocus(EventArgs e)
            {
                base.OnLostFocus(e);
                if ((g.UpdateMode == UpdateMode.OnRowChangeOrLostFocus || g.UpdateMode == UpdateMode.OnCellChangeOrLostFocus) && g.activeRow != null && g.activeRow.DataChanged && !ContainsFocus)
                    g.activeRow.Update();
            }

            protected override void OnKeyDown(KeyEventArgs e)
            {
                g.OnKeyDown(e);
                if (e.Handled) return;
                var it = CurrentCell == null ? null : Item(CurrentCell.RowIndex);
                if (e.KeyCode == Keys.Delete && !IsCurrentCellInEditMode && g.Band0 != null && g.Band0.AllowDelete && g.selected.Rows.Count > 0)
                {
                    g.DeleteSelectedRows();
                    e.Handled = true;
                    return;
                }
                if (it != null && (it.Kind == DisplayKind.GroupBy || HasExpander(it)) && !IsCurrentCellInEditMode)
                {
                    if ((e.KeyCode == Keys.Right || e.KeyCode == Keys.Add) && !it.Row.Expanded) { Toggle(it.Row); e.Handled = true; return; }
                    if ((e.KeyCode == Keys.Left || e.KeyCode == Keys.Subtract) && it.Row.Expanded) { Toggle(it.Row); e.Handled = true; return; }
                }
                base.OnKeyDown(e);
            }

            protected override void OnKeyUp(KeyEventArgs e) { g.OnKeyUp(e); if (!e.Handled) base.OnKeyUp(e); }
            protected override void OnKeyPress(KeyPressEventArgs e) { g.OnKeyPress(e); if (!e.Handled) base.OnKeyPress(e); }

            protected override bool ProcessDialogKey(Keys keyData)
            {
                if (g.ProcessKeyMapping(keyData)) return true;
                return base.ProcessDialogKey(keyData);
            }

            protected override bool ProcessDataGridViewKey(KeyEventArgs e)
            {
                if ((e.KeyCode == Keys.Tab || e.KeyCode == Keys.Enter) && g.ProcessKeyMapping(e.KeyData)) return true;
                return base.ProcessDataGridViewKey(e);
            }

            protected override void OnDragEnter(DragEventArgs e) { base.OnDragEnter(e); g.OnDragEnter(e); }
            protected override void OnDragOver(DragEventArgs e) { base.OnDragOver(e); g.elementsDirty = true; g.OnDragOver(e); }
            protected override void OnDragDrop(DragEventArgs e) { base.OnDragDrop(e); g.OnDragDrop(e); }
            protected override void OnDragLeave(EventArgs e) { base.OnDragLeave(e); g.OnDragLeave(e); }
            protected override void OnGiveFeedback(GiveFeedbackEventArgs e) { base.OnGiveFeedback(e); g.OnGiveFeedback(e); }
            protected override void OnQueryContinueDrag(QueryContinueDragEventArgs e) { base.OnQueryContinueDrag(e); g.OnQueryContinueDrag(e); }
        }

        internal void ForwardGotFocus(EventArgs e) { base.OnGotFocus(e); }

        internal bool ProcessKeyMapping(Keys keyData)
        {
            var key = keyData & Keys.KeyCode;
            var mods = SpecialKeys.None;
            if ((keyData & Keys.Shift) != 0) mods |= SpecialKeys.Shift;
            if ((keyData & Keys.Control) != 0) mods |= SpecialKeys.Ctrl;
            if ((keyData & Keys.Alt) != 0) mods |= SpecialKeys.Alt;
            var state = CurrentState;
            foreach (GridKeyActionMapping m in keyActionMappings)
            {
                if (m.KeyCode != key) continue;
                if ((state & m.StateDisallowed) != 0 || (state & m.StateRequired) != m.StateRequired) continue;
                if ((mods & m.SpecialKeysDisallowed) != 0 || (mods & m.SpecialKeysRequired) != m.SpecialKeysRequired) continue;
                PerformAction(m.ActionCode, (mods & SpecialKeys.Shift) != 0, (mods & SpecialKeys.Ctrl) != 0);
                return true;
            }
            return false;
        }

        private void HeaderClicked(UltraGridColumn col, bool ctrl)
        {
            var action = col.Band.HeaderClickAction;
            // With HeaderClickAction.Select, a header click does nothing in this stub, whereas the
            // real grid selects the column.
            if (action == HeaderClickAction.Select) return;
            var be = new BeforeSortChangeEventArgs(col.Band, col.Band.SortedColumns);
            OnBeforeSortChange(be);
            if (be.Cancel) return;
            var sc = col.Band.SortedColumns;
            if (sc.Contains(col))
                sc.Add(col, col.SortIndicator != SortIndicator.Descending, sc.IsGroupBy(col));
            else
            {
                if (action != HeaderClickAction.SortMulti || !ctrl)
                    foreach (var c in sc.List.ToArray()) if (!sc.IsGroupBy(c)) sc.Remove(c);
                sc.Add(col, false, false);
            }
            OnAfterSortChange(new BandEventArgs(col.Band));
        }

        /// <summary>Offers the column's distinct values to filter the rows by.</summary>
        private void ShowFilterDropDown(UltraGridColumn col, Point at)
        {
            var vl = new ValueList();
            var seen = new HashSet<string>();
            foreach (var r in display.Where(d => d.Kind == DisplayKind.Data && d.Band == col.Band).Select(d => d.Row).Concat(col.Band == Band0 ? rows.GetAllNonGroupByRows() : new UltraGridRow[0]))
            {
                var c = r.Cells[col];
                string t = c.Text;
                if (seen.Add(t)) vl.ValueListItems.Add(c.Value, t);
                if (seen.Count > 500) break;
            }
            vl.ValueListItems.Items.Sort((a, b) => RowComparer.CompareValues(a.DataValue, b.DataValue));
            var be = new BeforeRowFilterDropDownEventArgs(col, vl);
            OnBeforeRowFilterDropDown(be);
            if (be.Cancel) return;
            var menu = new ContextMenuStrip();
            // The filter drop-down here is a plain menu: "(All)", then one equality item for each
            // distinct cell text, and it stops after about 500 texts. The real grid's filter
            // drop-down also offers entries such as "(Custom)" and "(NonBlanks)".
            menu.Items.Add("(All)", null, (s, e) => SetFilter(col, null, false));
            foreach (ValueListItem it in vl.ValueListItems)
            {
                var item = it;
                menu.Items.Add(string.IsNullOrEmpty(item.DisplayText) ? "(Blanks)" : item.DisplayText, null, (s, e) => SetFilter(col, item.DataValue, true));
            }
            menu.Show(view, at);
        }

        private void SetFilter(UltraGridColumn col, object value, bool on)
        {
            var f = col.Band.ColumnFilters[col];
            f.FilterConditions.ClearNoNotify();
            if (on) f.FilterConditions.Add(FilterComparisionOperator.Equals, value);
            else OnLayoutChanged(Change.Filter);
            OnAfterRowFilterChanged(new AfterRowFilterChangedEventArgs(col, f));
        }

        // ---------------------------------------------------------------- group-by box

        /// <summary>The area above the rows that shows the group-by columns, or a prompt.</summary>
        private sealed class GroupByBoxPanel : Control
        {
            private readonly UltraGrid g;
            private readonly List<KeyValuePair<Rectangle, UltraGridColumn>> labels = new List<KeyValuePair<Rectangle, UltraGridColumn>>();
            public GroupByBoxPanel(UltraGrid owner) { g = owner; Height = 30; DoubleBuffered = true; }

            protected override void OnPaint(PaintEventArgs e)
            {
                var box = g.layout.GroupByBox;
                var a = new AppearanceData();
                a.Merge(box.AppearanceIfSet);
                DrawUtility.FillBack(e.Graphics, ClientRectangle, a.BackColor.IsEmpty ? SystemColors.ControlDark : a.BackColor, a.BackColor2, a.BackGradientStyle);
                labels.Clear();
                var band = g.Band0;
                var cols = band == null ? new List<UltraGridColumn>() : band.SortedColumns.List.Where(c => band.SortedColumns.IsGroupBy(c)).ToList();
                if (cols.Count == 0)
                {
                    string prompt = box.Prompt ?? Resources.Customizer.GetCustomizedString("GroupByBoxDefaultPrompt") ?? "Drag a column header here to group by that column.";
                    TextRenderer.DrawText(e.Graphics, prompt, Font, new Rectangle(6, 0, Width - 12, Height), SystemColors.GrayText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    return;
                }
                int x = 6;
                foreach (var c in cols)
                {
                    string t = c.Header.Caption + (c.SortIndicator == SortIndicator.Descending ? " \u25BC" : " \u25B2");
                    int w = TextRenderer.MeasureText(t, Font).Width + 12;
                    var r = new Rectangle(x, 5, w, Height - 10);
                    e.Graphics.FillRectangle(SystemBrushes.Control, r);
                    ControlPaint.DrawBorder3D(e.Graphics, r, Border3DStyle.Raised);
                    TextRenderer.DrawText(e.Graphics, t, Font, r, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
                    labels.Add(new KeyValuePair<Rectangle, UltraGridColumn>(r, c));
                    x += w + 4;
                }
            }

            /// <summary>A click on a group-by column flips its direction; a right click ungroups it.</summary>
            protected override void OnMouseClick(MouseEventArgs e)
            {
                base.OnMouseClick(e);
                foreach (var l in labels)
                {
                    if (!l.Key.Contains(e.Location)) continue;
                    var c = l.Value;
                    if (e.Button == MouseButtons.Right) c.Band.SortedColumns.Remove(c);
                    else c.Band.SortedColumns.Add(c, c.SortIndicator != SortIndicator.Descending, true);
                    Invalidate();
                    return;
                }
            }
        }
    }

    /// <summary>A key that performs a grid action in a given state.</summary>
    public class GridKeyActionMapping
    {
        public GridKeyActionMapping(Keys keyCode, UltraGridAction actionCode, UltraGridState stateDisallowed, UltraGridState stateRequired, SpecialKeys specialKeysDisallowed, SpecialKeys specialKeysRequired)
        {
            KeyCode = keyCode; ActionCode = actionCode; StateDisallowed = stateDisallowed; StateRequired = stateRequired;
            SpecialKeysDisallowed = specialKeysDisallowed; SpecialKeysRequired = specialKeysRequired;
        }
        public Keys KeyCode { get; set; }
        public UltraGridAction ActionCode { get; set; }
        public UltraGridState StateDisallowed { get; set; }
        public UltraGridState StateRequired { get; set; }
        public SpecialKeys SpecialKeysDisallowed { get; set; }
        public SpecialKeys SpecialKeysRequired { get; set; }
    }

    /// <summary>The key mappings of a grid; Tab and Shift+Tab move between cells by default.</summary>
    public class GridKeyActionMappings : System.Collections.IEnumerable
    {
        /// <summary>
        /// By default this stub holds only the two Tab mappings, while the real collection starts
        /// with many more, among them the arrow and paging keys.
        /// </summary>
        private readonly List<GridKeyActionMapping> list = new List<GridKeyActionMapping>
        {
            new GridKeyActionMapping(Keys.Tab, UltraGridAction.NextCellByTab, UltraGridState.None, UltraGridState.Cell, SpecialKeys.AltCtrl | SpecialKeys.Shift, SpecialKeys.None),
            new GridKeyActionMapping(Keys.Tab, UltraGridAction.PrevCellByTab, UltraGridState.None, UltraGridState.Cell, SpecialKeys.AltCtrl, SpecialKeys.Shift),
        };
        public int Count { get { return list.Count; } }
        public GridKeyActionMapping this[int index] { get { return list[index]; } }
        public int Add(GridKeyActionMapping mapping) { list.Add(mapping); return list.Count - 1; }
        public void Remove(GridKeyActionMapping mapping) { list.Remove(mapping); }
        public void Clear() { list.Clear(); }
        public System.Collections.IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
    }
}
