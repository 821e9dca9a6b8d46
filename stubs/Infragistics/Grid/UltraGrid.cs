// Stand-in for the suite's data grid (Infragistics.Win.UltraWinGrid.UltraGrid), built on a
// DataGridView in virtual mode: it binds to lists, DataTables and DataSets, makes bands of the list
// properties of the bound objects, sorts and groups rows, shows child rows below their parent, and
// raises the events and calls the draw/creation filters the parts use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    [DefaultEvent("InitializeLayout")]
    public partial class UltraGrid : Control, ISupportInitialize
    {
        private readonly GridView view;
        private readonly GroupByBoxPanel groupBox;
        private readonly UltraGridLayout layout;
        private readonly Selected selected;
        private readonly RowScrollRegion rowScrollRegion;
        private readonly ColScrollRegion colScrollRegion;
        private readonly GridKeyActionMappings keyActionMappings = new GridKeyActionMappings();
        private RowsCollection rows;
        private object dataSource;
        private string dataMember = "";
        private IList rootList;
        private IBindingList boundList;
        private UltraGridRow activeRow;
        private UltraGridCell activeCell;
        private List<DisplayItem> display = new List<DisplayItem>();
        private Dictionary<UltraGridRow, int> displayIndex = new Dictionary<UltraGridRow, int>();
        private int updateLevel, initLevel, suspendSync;
        private bool rowsDirty, columnsDirty, listDirty, listChangedInSync, syncPosted, inSync, changingSelection;
        private UltraGridUIElement rootElement;
        private bool elementsDirty = true;

        public UltraGrid()
        {
            layout = new UltraGridLayout(this);
            layout.Bands.Add(new UltraGridBand("", -1));
            selected = new Selected(this);
            rowScrollRegion = new RowScrollRegion(this);
            colScrollRegion = new ColScrollRegion(this);
            rows = new RowsCollection(this, layout.Bands[0], null);
            view = new GridView(this) { Dock = DockStyle.Fill };
            groupBox = new GroupByBoxPanel(this) { Dock = DockStyle.Top, Visible = false };
            Controls.Add(view);
            Controls.Add(groupBox);
            BackColor = SystemColors.Window;
            Appearance.AnyChanged += OnAnyAppearanceChanged;
        }

        protected override Size DefaultSize { get { return new Size(300, 200); } }

        // ---------------------------------------------------------------- public surface

        public UltraGridLayout DisplayLayout { get { return layout; } }
        public RowsCollection Rows { get { FlushSync(); return rows; } }
        public Selected Selected { get { return selected; } }
        public RowScrollRegion ActiveRowScrollRegion { get { return rowScrollRegion; } }
        public ColScrollRegion ActiveColScrollRegion { get { return colScrollRegion; } }
        public GridKeyActionMappings KeyActionMappings { get { return keyActionMappings; } }
        public IUIElementDrawFilter DrawFilter { get; set; }
        public IUIElementCreationFilter CreationFilter { get; set; }
        public UpdateMode UpdateMode { get; set; }
        public bool UseOsThemes { get; set; }
        public DefaultableBoolean UseAppStyling { get; set; }
        public bool SyncWithCurrencyManager { get; set; }
        public ImageList ImageList { get; set; }
        public string StyleSetName { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }

        public override bool AllowDrop { get { return base.AllowDrop; } set { base.AllowDrop = value; view.AllowDrop = value; } }

        protected override void OnContextMenuStripChanged(EventArgs e) { base.OnContextMenuStripChanged(e); view.ContextMenuStrip = ContextMenuStrip; }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); view.Font = Font; OnLayoutChanged(Change.Columns); }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); if (view.CanFocus) view.Focus(); }

        /// <summary>The bound list, DataTable, DataSet or BindingSource.</summary>
        public object DataSource
        {
            get { return dataSource; }
            set { SetDataBinding(value, dataMember); }
        }

        public string DataMember
        {
            get { return dataMember; }
            set { SetDataBinding(dataSource, value); }
        }

        public void SetDataBinding(object dataSource, string dataMember) { SetDataBinding(dataSource, dataMember, false); }

        /// <summary>
        /// hideNewColumns is ignored in this stub, so every column of the bound list is shown; in
        /// the real grid, true hides any column that is not already in the layout.
        /// </summary>
        public void SetDataBinding(object dataSource, string dataMember, bool hideNewColumns)
        {
            this.dataSource = dataSource;
            this.dataMember = dataMember ?? "";
            Bind();
        }

        /// <summary>Re-reads the bound data source.</summary>
        public void DataBind() { Bind(); }

        public void BeginUpdate() { updateLevel++; }
        public void EndUpdate() { EndUpdate(true); }
        public void EndUpdate(bool invalidate)
        {
            if (updateLevel > 0) updateLevel--;
            if (updateLevel == 0) { FlushSync(); if (invalidate) Invalidate(true); }
        }
        public bool IsUpdating { get { return updateLevel > 0; } }

        public void BeginInit() { initLevel++; }
        public void EndInit() { if (initLevel > 0) initLevel--; if (initLevel == 0) OnLayoutChanged(Change.Columns); }

        public UltraGridRow ActiveRow
        {
            get { return activeRow; }
            set
            {
                if (value == activeRow) return;
                if (value == null) { SetActive(null, null, false); return; }
                ShowRow(value);
                FlushSync();
                int i = DisplayIndexOf(value);
                if (i < 0) { SetActive(value, null, true); return; }
                int col = view.CurrentCell != null ? view.CurrentCell.ColumnIndex : FirstVisibleColumnIndex();
                if (col < 0) { SetActive(value, null, true); return; }
                MoveCurrent(col, i);
                if (activeRow != value) SetActive(value, null, true);
            }
        }

        public UltraGridCell ActiveCell
        {
            get { return activeCell; }
            set
            {
                if (value == null) { if (activeCell != null) SetActive(activeRow, null, true); return; }
                ShowRow(value.Row);
                FlushSync();
                int i = DisplayIndexOf(value.Row);
                int col = ViewColumnOf(value.Column);
                if (i >= 0 && col >= 0) MoveCurrent(col, i);
                else SetActive(value.Row, value, true);
            }
        }

        public bool IsInEditMode { get { return view.IsCurrentCellInEditMode; } }
        internal bool IsEditing(UltraGridCell cell) { return view.IsCurrentCellInEditMode && activeCell == cell; }

        /// <summary>Carries out a grid action as its keyboard equivalent would.</summary>
        public bool PerformAction(UltraGridAction action) { return PerformAction(action, false, false); }

        /// <summary>
        /// shift and control are ignored in this stub, so no action extends or toggles the
        /// selection as it does in the real grid; any action not listed in the switch does nothing
        /// and returns false.
        /// </summary>
        public bool PerformAction(UltraGridAction action, bool shift, bool control)
        {
            FlushSync();
            var cc = view.CurrentCell;
            switch (action)
            {
                case UltraGridAction.EnterEditMode:
                case UltraGridAction.EnterEditModeAndDropdown:
                case UltraGridAction.ToggleEditMode:
                    if (action == UltraGridAction.ToggleEditMode && view.IsCurrentCellInEditMode) return view.EndEdit();
                    return cc != null && view.BeginEdit(true);
                case UltraGridAction.ExitEditMode:
                    return !view.IsCurrentCellInEditMode || view.EndEdit();
                case UltraGridAction.CommitRow:
                    if (view.IsCurrentCellInEditMode && !view.EndEdit()) return false;
                    return activeRow == null || activeRow.Update();
                case UltraGridAction.UndoCell:
                    return view.CancelEdit();
                case UltraGridAction.UndoRow:
                    view.CancelEdit(); if (activeRow != null) activeRow.CancelUpdate(); return true;
                case UltraGridAction.NextCell:
                case UltraGridAction.NextCellByTab:
                    return MoveByTab(true);
                case UltraGridAction.PrevCell:
                case UltraGridAction.PrevCellByTab:
                    return MoveByTab(false);
                case UltraGridAction.AboveCell:
                case UltraGridAction.PrevRow:
                    return MoveVertical(-1);
                case UltraGridAction.BelowCell:
                case UltraGridAction.NextRow:
                    return MoveVertical(1);
                case UltraGridAction.FirstRowInGrid:
                    return MoveToDisplay(FirstDataDisplayIndex(0, 1));
                case UltraGridAction.LastRowInGrid:
                    return MoveToDisplay(FirstDataDisplayIndex(display.Count - 1, -1));
                case UltraGridAction.FirstCellInRow:
                    if (cc == null) return false; MoveCurrent(FirstVisibleColumnIndex(), cc.RowIndex); return true;
                case UltraGridAction.LastCellInRow:
                    if (cc == null) return false; MoveCurrent(LastVisibleColumnIndex(), cc.RowIndex); return true;
                case UltraGridAction.ToggleCheckbox:
                    if (activeCell == null || activeCell.Value == null) return false;
                    if (activeCell.Value is bool) return activeCell.SetValue(!(bool)activeCell.Value, false);
                    return false;
                case UltraGridAction.DeleteRows:
                    DeleteSelectedRows(); return true;
                case UltraGridAction.ExpandRow:
                    if (activeRow == null) return false; activeRow.Expanded = true; return true;
                case UltraGridAction.CollapseRow:
                    if (activeRow == null) return false; activeRow.Expanded = false; return true;
                // CloseDropdown, which in the real grid closes an open dropdown, does nothing in
                // this stub and just reports success; ActivateCell does the same.
                case UltraGridAction.CloseDropdown:
                case UltraGridAction.ActivateCell:
                    return true;
            }
            return false;
        }

        /// <summary>The grid's state as the key action mappings test it.</summary>
        public UltraGridState CurrentState
        {
            get
            {
                var s = UltraGridState.None;
                if (view.IsCurrentCellInEditMode) s |= UltraGridState.InEdit;
                if (activeCell != null) s |= UltraGridState.Cell;
                if (activeRow != null) s |= activeRow.IsGroupByRow ? UltraGridState.GroupByRow : UltraGridState.Row;
                var cc = view.CurrentCell;
                if (cc != null)
                {
                    if (cc.ColumnIndex == FirstVisibleColumnIndex()) s |= UltraGridState.CellFirst;
                    if (cc.ColumnIndex == LastVisibleColumnIndex()) s |= UltraGridState.CellLast;
                    if (cc.RowIndex == FirstDataDisplayIndex(0, 1)) s |= UltraGridState.FirstRowInGrid;
                    if (cc.RowIndex == FirstDataDisplayIndex(display.Count - 1, -1)) s |= UltraGridState.LastRowInGrid;
                    if (view.Columns[cc.ColumnIndex] is DataGridViewCheckBoxColumn) s |= UltraGridState.IsCheckbox;
                    if (view.Columns[cc.ColumnIndex] is DataGridViewComboBoxColumn) s |= UltraGridState.HasDropdown;
                }
                return s;
            }
        }

        /// <summary>Deletes the selected rows (BeforeRowsDeleted may cancel or silence the prompt).</summary>
        public void DeleteSelectedRows() { DeleteSelectedRows(true); }
        public void DeleteSelectedRows(bool displayPrompt)
        {
            var rowsToDelete = selected.Rows.List.Where(r => r.IsDataRow).ToArray();
            if (rowsToDelete.Length == 0 && activeRow != null && activeRow.IsDataRow && view.CurrentCell != null && !view.IsCurrentCellInEditMode)
                rowsToDelete = new[] { activeRow };
            if (rowsToDelete.Length > 0) DeleteRows(rowsToDelete, displayPrompt);
        }

        internal bool DeleteRows(UltraGridRow[] toDelete, bool displayPrompt)
        {
            var e = new BeforeRowsDeletedEventArgs(toDelete, displayPrompt);
            OnBeforeRowsDeleted(e);
            if (e.Cancel) return false;
            if (e.DisplayPromptMsg)
            {
                string msg = string.Format("You have selected {0} row(s) for deletion.\nChoose Yes to delete the row(s) or No to exit.", toDelete.Length);
                if (MessageBox.Show(FindForm(), msg, "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            }
            if (view.IsCurrentCellInEditMode) view.CancelEdit();
            var touched = new HashSet<RowsCollection>();
            foreach (var r in toDelete)
            {
                var coll = DataCollectionOf(r);
                var list = coll == null ? null : coll.SourceList;
                try
                {
                    var drv = r.ListObject as DataRowView;
                    if (drv != null) drv.Delete();
                    else if (list != null && !list.IsFixedSize && !list.IsReadOnly) list.Remove(r.ListObject);
                    else continue;
                }
                catch (Exception ex) { if (RaiseDataError(ex, r)) throw; continue; }
                if (coll != null) touched.Add(coll);
            }
            var rem = selected.Rows.List.Where(x => !toDelete.Contains(x)).ToList();
            ChangeSelection(rem, selected.Cells.List.Where(c => !toDelete.Contains(c.Row)).ToList());
            foreach (var c in touched) c.Load(c.SourceList);
            OnRowsChanged();
            OnAfterRowsDeleted(EventArgs.Empty);
            return true;
        }

        private RowsCollection DataCollectionOf(UltraGridRow r)
        {
            var c = r.ParentCollection;
            while (c != null && c.DataRows == null && c.ParentRow != null) c = c.ParentRow.ParentCollection;
            return c;
        }

        /// <summary>Commits the pending edit of the active cell and row.</summary>
        public void UpdateData()
        {
            if (view.IsCurrentCellInEditMode) view.EndEdit();
            if (activeRow != null && activeRow.DataChanged) activeRow.Update();
        }

        /// <summary>Selects all data rows shown.</summary>
        public void SelectAll()
        {
            var all = display.Where(d => d.Kind == DisplayKind.Data).Select(d => d.Row).ToList();
            ChangeSelection(all, new List<UltraGridCell>());
        }

        /// <summary>Lets the user show and hide columns.</summary>
        public void ShowColumnChooser() { ShowColumnChooser(null, false); }
        public void ShowColumnChooser(string caption) { ShowColumnChooser(caption, false); }
        /// <summary>
        /// showAllBands is ignored in this stub and only the columns of band 0 are listed; in the
        /// real grid, true lists the columns of every band.
        /// </summary>
        public void ShowColumnChooser(string caption, bool showAllBands)
        {
            if (layout.Bands.Count == 0) return;
            var band = layout.Bands[0];
            using (var f = new Form { Text = string.IsNullOrEmpty(caption) ? "Column Chooser" : caption, Size = new Size(240, 320), StartPosition = FormStartPosition.CenterParent, FormBorderStyle = FormBorderStyle.SizableToolWindow, ShowInTaskbar = false })
            {
                var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
                var cols = band.Columns.List.Where(c => c.ExcludeFromColumnChooser != ExcludeFromColumnChooser.True).ToList();
                foreach (var c in cols) list.Items.Add(string.IsNullOrEmpty(c.ColumnChooserCaption) ? c.Header.Caption : c.ColumnChooserCaption, !c.Hidden);
                list.ItemCheck += (s, e) => { cols[e.Index].Hidden = e.NewValue != CheckState.Checked; };
                f.Controls.Add(list);
                f.ShowDialog(FindForm());
            }
        }

        // ---------------------------------------------------------------- printing

        /// <summary>Prints the grid after the user picks a printer.</summary>
        public void Print() { Print(true); }
        public void Print(bool showDialog)
        {
            var doc = new UltraGridPrintDocument { Grid = this };
            var e = new CancelablePrintEventArgs(doc);
            OnInitializePrint(e);
            if (e.Cancel) return;
            doc.LayoutInfo = e.DefaultLogicalPageLayoutInfo;
            if (showDialog)
                using (var pd = new PrintDialog { Document = doc })
                    if (pd.ShowDialog(FindForm()) != DialogResult.OK) return;
            doc.Print();
        }

        /// <summary>Prints on the printer and page settings of the given document.</summary>
        public void Print(LogicalPageLayoutInfo layoutInfo, PrintDocument printDocument)
        {
            var doc = new UltraGridPrintDocument { Grid = this, LayoutInfo = layoutInfo };
            if (printDocument != null)
            {
                doc.PrinterSettings = printDocument.PrinterSettings;
                doc.DefaultPageSettings = printDocument.DefaultPageSettings;
                doc.DocumentName = printDocument.DocumentName;
            }
            var e = new CancelablePrintEventArgs(doc);
            OnInitializePrint(e);
            if (e.Cancel) return;
            if (doc.LayoutInfo == null) doc.LayoutInfo = e.DefaultLogicalPageLayoutInfo;
            doc.Print();
        }

        public void PrintPreview()
        {
            var doc = new UltraGridPrintDocument { Grid = this };
            using (var dlg = new PrintPreviewDialog { Document = doc })
            {
                var e = new CancelablePrintPreviewEventArgs(doc) { PrintPreviewSettings = dlg };
                OnInitializePrintPreview(e);
                if (e.Cancel) return;
                doc.LayoutInfo = e.DefaultLogicalPageLayoutInfo;
                dlg.ShowDialog(FindForm());
            }
        }

        // ---------------------------------------------------------------- events

        public event InitializeLayoutEventHandler InitializeLayout;
        public event InitializeRowEventHandler InitializeRow;
        public event InitializeRowsCollectionEventHandler InitializeRowsCollection;
        public event CellEventHandler AfterCellUpdate;
        public event BeforeCellUpdateEventHandler BeforeCellUpdate;
        public event CellEventHandler CellChange;
        public event CellEventHandler ClickCell;
        public event CellEventHandler ClickCellButton;
        public event CellEventHandler AfterCellListCloseUp;
        public event CancelableCellEventHandler BeforeCellActivate;
        public event EventHandler AfterCellActivate;
        public event CancelableRowEventHandler BeforeRowActivate;
        public event RowEventHandler AfterRowActivate;
        public event RowEventHandler AfterRowUpdate;
        public event CancelableRowEventHandler BeforeRowUpdate;
        public event RowEventHandler AfterRowExpanded;
        public event RowEventHandler AfterRowCollapsed;
        public event DoubleClickRowEventHandler DoubleClickRow;
        public event BeforeSelectChangeEventHandler BeforeSelectChange;
        public event AfterSelectChangeEventHandler AfterSelectChange;
        public event BeforeRowsDeletedEventHandler BeforeRowsDeleted;
        public event EventHandler AfterRowsDeleted;
        public event BeforeSortChangeEventHandler BeforeSortChange;
        public event BandEventHandler AfterSortChange;
        public event AfterColPosChangedEventHandler AfterColPosChanged;
        public event BeforeRowFilterDropDownEventHandler BeforeRowFilterDropDown;
        public event AfterRowFilterChangedEventHandler AfterRowFilterChanged;
        public event ErrorEventHandler Error;
        public event InitializePrintPreviewEventHandler InitializePrintPreview;
        public event InitializePrintEventHandler InitializePrint;
        public event CancelEventHandler SelectionDrag;
        public event CancelEventHandler BeforeEnterEditMode;
        public event EventHandler AfterEnterEditMode;
        public event EventHandler AfterExitEditMode;

        protected virtual void OnInitializeLayout(InitializeLayoutEventArgs e) { var h = InitializeLayout; if (h != null) h(this, e); }
        protected virtual void OnInitializeRow(InitializeRowEventArgs e) { var h = InitializeRow; if (h != null) h(this, e); }
        protected virtual void OnInitializeRowsCollection(InitializeRowsCollectionEventArgs e) { var h = InitializeRowsCollection; if (h != null) h(this, e); }
        protected virtual void OnAfterCellUpdate(CellEventArgs e) { var h = AfterCellUpdate; if (h != null) h(this, e); }
        protected virtual void OnBeforeCellUpdate(BeforeCellUpdateEventArgs e) { var h = BeforeCellUpdate; if (h != null) h(this, e); }
        protected virtual void OnCellChange(CellEventArgs e) { var h = CellChange; if (h != null) h(this, e); }
        protected virtual void OnClickCell(CellEventArgs e) { var h = ClickCell; if (h != null) h(this, e); }
        protected virtual void OnBeforeCellActivate(CancelableCellEventArgs e) { var h = BeforeCellActivate; if (h != null) h(this, e); }
        protected virtual void OnAfterCellActivate(EventArgs e) { var h = AfterCellActivate; if (h != null) h(this, e); }
        protected virtual void OnBeforeRowActivate(CancelableRowEventArgs e) { var h = BeforeRowActivate; if (h != null) h(this, e); }
        protected virtual void OnAfterRowActivate(RowEventArgs e) { var h = AfterRowActivate; if (h != null) h(this, e); }
        protected virtual void OnAfterRowUpdate(RowEventArgs e) { var h = AfterRowUpdate; if (h != null) h(this, e); }
        protected virtual void OnDoubleClickRow(DoubleClickRowEventArgs e) { var h = DoubleClickRow; if (h != null) h(this, e); }
        protected virtual void OnBeforeSelectChange(BeforeSelectChangeEventArgs e) { var h = BeforeSelectChange; if (h != null) h(this, e); }
        protected virtual void OnAfterSelectChange(AfterSelectChangeEventArgs e) { var h = AfterSelectChange; if (h != null) h(this, e); }
        protected virtual void OnBeforeRowsDeleted(BeforeRowsDeletedEventArgs e) { var h = BeforeRowsDeleted; if (h != null) h(this, e); }
        protected virtual void OnAfterRowsDeleted(EventArgs e) { var h = AfterRowsDeleted; if (h != null) h(this, e); }
        protected virtual void OnBeforeSortChange(BeforeSortChangeEventArgs e) { var h = BeforeSortChange; if (h != null) h(this, e); }
        protected virtual void OnAfterSortChange(BandEventArgs e) { var h = AfterSortChange; if (h != null) h(this, e); }
        protected virtual void OnAfterColPosChanged(AfterColPosChangedEventArgs e) { var h = AfterColPosChanged; if (h != null) h(this, e); }
        protected virtual void OnBeforeRowFilterDropDown(BeforeRowFilterDropDownEventArgs e) { var h = BeforeRowFilterDropDown; if (h != null) h(this, e); }
        protected virtual void OnAfterRowFilterChanged(AfterRowFilterChangedEventArgs e) { var h = AfterRowFilterChanged; if (h != null) h(this, e); }
        protected virtual void OnError(ErrorEventArgs e) { var h = Error; if (h != null) h(this, e); }
        protected virtual void OnInitializePrintPreview(CancelablePrintPreviewEventArgs e) { var h = InitializePrintPreview; if (h != null) h(this, e); }
        protected virtual void OnInitializePrint(CancelablePrintEventArgs e) { var h = InitializePrint; if (h != null) h(this, e); }
        protected virtual void OnSelectionDrag(CancelEventArgs e) { var h = SelectionDrag; if (h != null) h(this, e); }

        internal bool RaiseBeforeCellUpdate(UltraGridCell cell, object newValue)
        {
            var e = new BeforeCellUpdateEventArgs(cell, newValue);
            OnBeforeCellUpdate(e);
            return !e.Cancel;
        }

        internal void RaiseAfterCellUpdate(UltraGridCell cell)
        {
            OnAfterCellUpdate(new CellEventArgs(cell));
            if (UpdateMode == UpdateMode.OnCellChange || UpdateMode == UpdateMode.OnCellChangeOrLostFocus) cell.Row.Update();
            InvalidateRow(cell.Row);
        }

        internal void RaiseAfterRowUpdate(UltraGridRow row) { OnAfterRowUpdate(new RowEventArgs(row)); }

        /// <summary>Reports a data error; True when nobody handled it and it should be thrown.</summary>
        internal bool RaiseDataError(Exception ex, UltraGridRow row)
        {
            var e = new ErrorEventArgs(ex.Message, ex, row);
            OnError(e);
            if (!e.Cancel && IsHandleCreated && Visible)
                MessageBox.Show(FindForm(), "Unable to update the data value: " + e.ErrorText, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
        }

        internal void FireInitializeRow(UltraGridRow row, bool reInit)
        {
            suspendSync++;
            try { OnInitializeRow(new InitializeRowEventArgs(row, reInit)); }
            finally { suspendSync--; }
        }

        // ---------------------------------------------------------------- binding

        internal static IList AsList(object source)
        {
            if (source == null) return null;
            var ls = source as IListSource;
            if (ls != null) return ls.GetList();
            var l = source as IList;
            if (l != null) return l;
            var en = source as IEnumerable;
            if (en != null && !(source is string)) return en.Cast<object>().ToList();
            return null;
        }

        internal static object KeyOf(object o)
        {
            var drv = o as DataRowView;
            if (drv != null) return drv.Row;
            return o;
        }

        private static bool IsChildList(PropertyDescriptor pd)
        {
            var t = pd.PropertyType;
            if (t == typeof(string) || t.IsArray) return false;
            return typeof(IList).IsAssignableFrom(t) || typeof(IListSource).IsAssignableFrom(t);
        }

        private void Bind()
        {
            if (view.IsCurrentCellInEditMode) view.CancelEdit();
            if (boundList != null) boundList.ListChanged -= OnListChanged;
            boundList = null;
            rootList = null;
            if (dataSource != null)
            {
                // A DataSet without a member shows its first table (with its relations as child bands).
                var set = dataSource as DataSet;
                string member = dataMember;
                if (set != null && string.IsNullOrEmpty(member) && set.Tables.Count > 0) member = set.Tables[0].TableName;
                try { rootList = AsList(ListBindingHelper.GetList(dataSource, member)); }
                catch (ArgumentException) { rootList = AsList(dataSource); }
            }
            boundList = rootList as IBindingList;
            if (boundList != null) boundList.ListChanged += OnListChanged;

            suspendSync++;
            try
            {
                BuildBands();
                activeRow = null; activeCell = null;
                selected.Rows.List.Clear(); selected.Cells.List.Clear();
                rows = new RowsCollection(this, layout.Bands.Count > 0 ? layout.Bands[0] : null, null);
                if (rootList != null) OnInitializeLayout(new InitializeLayoutEventArgs(layout));
                rows.Load(rootList);
            }
            finally { suspendSync--; }
            rowsDirty = columnsDirty = true;
            RequestSync(true);
        }

        /// <summary>Makes the bands and bound columns match the properties of the bound objects,
        /// keeping the settings of columns that stay.</summary>
        private void BuildBands()
        {
            var oldBands = layout.Bands.List.ToList();
            layout.Bands.Clear();
            string name = rootList == null ? "" : ListBindingHelper.GetListName(rootList, null);
            var dv = rootList as DataView;
            if (dv != null && dv.Table != null) name = dv.Table.TableName;
            AddBand(name ?? "", null, null, new PropertyDescriptor[0], oldBands, 0);
        }

        private void AddBand(string key, UltraGridBand parent, PropertyDescriptor relation, PropertyDescriptor[] path, List<UltraGridBand> oldBands, int depth)
        {
            // Band 0 stays the same object (with its columns' settings) over every binding.
            var band = (parent == null ? oldBands.FirstOrDefault(b => b.ParentBand == null) : oldBands.FirstOrDefault(b => b.Key == key && b.ParentBand != null && b.ParentBand.Key == parent.Key))
                ?? new UltraGridBand(key, parent == null ? -1 : parent.Index);
            oldBands.Remove(band);
            band.Key = key;
            band.ParentBand = parent;
            band.RelationProperty = relation;
            layout.Bands.Add(band);
            PropertyDescriptorCollection props;
            try { props = rootList == null ? PropertyDescriptorCollection.Empty : ListBindingHelper.GetListItemProperties(rootList, path); }
            catch (Exception) { props = PropertyDescriptorCollection.Empty; }
            var cols = band.Columns.List;
            var keep = new List<UltraGridColumn>();
            var childProps = new List<PropertyDescriptor>();
            foreach (PropertyDescriptor pd in props)
            {
                if (IsChildList(pd)) { childProps.Add(pd); continue; }
                var c = cols.FirstOrDefault(x => x.IsBound && string.Equals(x.Key, pd.Name, StringComparison.OrdinalIgnoreCase)) ?? new UltraGridColumn(pd.Name);
                c.Property = pd;
                c.IsBound = true;
                if (c.Header.Caption == c.Key && !string.IsNullOrEmpty(pd.DisplayName) && pd.DisplayName != pd.Name) c.Header.Caption = pd.DisplayName;
                keep.Add(c);
            }
            keep.AddRange(cols.Where(c => !c.IsBound));
            var sortedBefore = band.SortedColumns.List.ToList();
            cols.Clear();
            foreach (var c in keep) band.Columns.Attach(c);
            foreach (var c in sortedBefore) if (!keep.Contains(c)) band.SortedColumns.Remove(c);
            // Child bands stop five levels deep here, counting band 0 as the first; the real grid
            // limits band depth through its MaxBandDepth setting instead.
            if (depth >= 4) return;
            foreach (var pd in childProps)
            {
                var p2 = path.Concat(new[] { pd }).ToArray();
                AddBand(pd.Name, band, pd, p2, oldBands, depth + 1);
            }
        }

        internal List<UltraGridBand> ChildBandsOf(UltraGridBand band)
        {
            return layout.Bands.List.Where(b => b.ParentBand == band).ToList();
        }

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted || e.ListChangedType == ListChangedType.PropertyDescriptorChanged)
            {
                if (InvokeRequired) BeginInvoke((Action)Bind); else Bind();
                return;
            }
            if (e.ListChangedType == ListChangedType.ItemChanged && rows.DataRows != null && e.NewIndex >= 0 && e.NewIndex < rows.DataRows.Count && e.NewIndex < rootList.Count)
            {
                var r = rows.DataRows[e.NewIndex];
                if (Equals(KeyOf(r.ListObject), KeyOf(rootList[e.NewIndex]))) { FireInitializeRow(r, true); InvalidateRow(r); return; }
            }
            listDirty = true;
            rowsDirty = true;
            // A list changed by a handler while the rows are read (InitializeRow) is read again
            // once they are.
            if (inSync) listChangedInSync = true;
            if (InvokeRequired) BeginInvoke((Action)(() => RequestSync(false))); else RequestSync(false);
        }

        internal void OnRowsCollectionLoaded(RowsCollection coll, List<UltraGridRow> created)
        {
            OnInitializeRowsCollection(new InitializeRowsCollectionEventArgs(coll));
            foreach (var r in created) FireInitializeRow(r, false);
        }

        internal void OnRowRemoved(UltraGridRow row)
        {
            if (activeRow == row) { activeRow = null; activeCell = null; }
            selected.Rows.List.Remove(row);
            selected.Cells.List.RemoveAll(c => c.Row == row);
        }

        internal UltraGridRow AddNewRow(RowsCollection coll)
        {
            var list = coll.SourceList;
            if (list == null) return null;
            object o;
            var bl = list as IBindingList;
            if (bl != null && bl.AllowNew) o = bl.AddNew();
            else
            {
                var t = ListBindingHelper.GetListItemType(list);
                o = Activator.CreateInstance(t);
                list.Add(o);
            }
            var drv = o as DataRowView;
            if (drv != null) drv.EndEdit();
            coll.Load(list);
            OnRowsChanged();
            return coll.DataRows.FirstOrDefault(r => KeyOf(r.ListObject) == KeyOf(o));
        }

        internal bool PassesFilters(UltraGridRow row)
        {
            foreach (var f in row.Band.ColumnFilters.Filters)
                if (f.FilterConditions.Count > 0 && !f.Passes(row.Cells[f.Column].Value)) return false;
            return true;
        }

        internal bool IsGroupByActive { get { return layout.ViewStyleBand == ViewStyleBand.OutlookGroupBy; } }

        // ---------------------------------------------------------------- change tracking

        internal void OnLayoutChanged(Change c)
        {
            switch (c)
            {
                case Change.Paint: elementsDirty = true; if (view != null) view.Invalidate(); return;
                case Change.Sort: ResortAll(); rowsDirty = true; break;
                case Change.Filter: rowsDirty = true; break;
                case Change.Rows: rowsDirty = true; break;
                case Change.Columns: columnsDirty = true; break;
            }
            RequestSync(false);
        }

        internal void OnRowsChanged() { rowsDirty = true; RequestSync(false); }

        private void ResortAll()
        {
            if (rows == null || rows.DataRows == null) return;
            rows.BuildView();
            foreach (var r in rows.DataRows) ResortChildren(r);
        }

        private static void ResortChildren(UltraGridRow r)
        {
            var cb = r.ChildBandsIfCreated;
            if (cb == null) return;
            foreach (UltraGridChildBand b in cb)
            {
                var rc = b.RowsIfLoaded;
                if (rc == null) continue;
                rc.BuildView();
                if (rc.DataRows != null) foreach (var c in rc.DataRows) ResortChildren(c);
            }
        }

        /// <summary>Shows the changes now when nothing holds them back, else as soon as the message loop runs.</summary>
        private void RequestSync(bool now)
        {
            elementsDirty = true;
            if (updateLevel > 0 || initLevel > 0 || suspendSync > 0 || inSync)
            {
                if (!syncPosted && IsHandleCreated && updateLevel == 0 && initLevel == 0) { syncPosted = true; BeginInvoke((Action)(() => { syncPosted = false; FlushSync(); })); }
                return;
            }
            FlushSync();
        }

        /// <summary>Brings the DataGridView in line with the model.</summary>
        internal void FlushSync()
        {
            if (inSync || (!rowsDirty && !columnsDirty) || updateLevel > 0 || initLevel > 0) return;
            inSync = true;
            try
            {
                // A list that reports its changes is read again after it reported one; a plain
                // list is read again when its length changed.
                if (rowsDirty && rows.DataRows != null && rootList != null && (listDirty || rows.DataRows.Count != rootList.Count))
                    rows.Load(rootList);
                listDirty = false;
                if (columnsDirty) SyncColumns();
                if (rowsDirty) SyncRows();
                rowsDirty = columnsDirty = false;
                groupBox.Visible = IsGroupByActive && !layout.GroupByBox.Hidden;
                groupBox.Invalidate();
            }
            finally { inSync = false; }
            elementsDirty = true;
            view.Invalidate();
            if (listChangedInSync)
            {
                listChangedInSync = false;
                listDirty = rowsDirty = true;
                FlushSync();
            }
        }

        private void OnAnyAppearanceChanged(object sender, EventArgs e)
        {
            if (IsDisposed || !IsHandleCreated) return;
            elementsDirty = true;
            view.Invalidate();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                Appearance.AnyChanged -= OnAnyAppearanceChanged;
                if (boundList != null) boundList.ListChanged -= OnListChanged;
            }
            base.Dispose(disposing);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            rowsDirty = columnsDirty = true;
            FlushSync();
        }
    }
}
