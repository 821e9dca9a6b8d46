// Stand-in for the grid's layout model (Infragistics.Win.UltraWinGrid): the display layout, its
// overrides, bands, columns, headers, sorted columns and column filters. Settings that change what
// the user sees tell the grid, which shows them on its DataGridView.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Xml;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>What a layout change needs the grid to redo.</summary>
    internal enum Change { Paint, Columns, Sort, Filter, Rows }

    /// <summary>Settings that bands inherit from the layout unless they set their own.</summary>
    public class UltraGridOverride
    {
        internal UltraGridLayout Layout;
        private DefaultableBoolean allowUpdate, allowDelete, allowRowFiltering, allowGroupBy, rowSelectors, cellMultiLine;
        private CellClickAction cellClickAction;
        private SelectType selectTypeRow, selectTypeCell, selectTypeCol, selectTypeGroupByRow;
        private AllowColMoving allowColMoving;
        private AllowColSizing allowColSizing;
        private HeaderClickAction headerClickAction;
        private int rowSelectorWidth, defaultRowHeight;
        private UIElementBorderStyle borderStyleCell, borderStyleRow;

        private void Changed(Change c) { if (Layout != null) Layout.OnChanged(c); }

        public DefaultableBoolean AllowUpdate { get { return allowUpdate; } set { allowUpdate = value; Changed(Change.Columns); } }
        public DefaultableBoolean AllowDelete { get { return allowDelete; } set { allowDelete = value; } }
        public AllowAddNew AllowAddNew { get; set; }
        public DefaultableBoolean AllowRowFiltering { get { return allowRowFiltering; } set { allowRowFiltering = value; Changed(Change.Paint); } }
        public DefaultableBoolean AllowGroupBy { get { return allowGroupBy; } set { allowGroupBy = value; } }
        public AllowColMoving AllowColMoving { get { return allowColMoving; } set { allowColMoving = value; Changed(Change.Columns); } }
        public AllowColSwapping AllowColSwapping { get; set; }
        public AllowColSizing AllowColSizing { get { return allowColSizing; } set { allowColSizing = value; Changed(Change.Columns); } }
        public AllowGroupMoving AllowGroupMoving { get; set; }
        public AllowGroupSwapping AllowGroupSwapping { get; set; }
        public AllowMultiCellOperation AllowMultiCellOperations { get; set; }
        public Infragistics.Win.Layout.GridBagLayoutAllowMoving AllowRowLayoutColMoving { get; set; }
        public CellClickAction CellClickAction { get { return cellClickAction; } set { cellClickAction = value; Changed(Change.Columns); } }
        public DefaultableBoolean CellMultiLine { get { return cellMultiLine; } set { cellMultiLine = value; Changed(Change.Paint); } }
        public int CellPadding { get; set; }
        public int CellSpacing { get; set; }
        public HeaderClickAction HeaderClickAction { get { return headerClickAction; } set { headerClickAction = value; } }
        public HeaderStyle HeaderStyle { get; set; }
        public DefaultableBoolean RowSelectors { get { return rowSelectors; } set { rowSelectors = value; Changed(Change.Columns); } }
        public RowSelectorHeaderStyle RowSelectorHeaderStyle { get; set; }
        public int RowSelectorWidth { get { return rowSelectorWidth; } set { rowSelectorWidth = value; Changed(Change.Columns); } }
        public int RowSpacingAfter { get; set; }
        public int RowSpacingBefore { get; set; }
        public int DefaultRowHeight { get { return defaultRowHeight; } set { defaultRowHeight = value; Changed(Change.Columns); } }
        public SelectType SelectTypeRow { get { return selectTypeRow; } set { selectTypeRow = value; Changed(Change.Columns); } }
        public SelectType SelectTypeCell { get { return selectTypeCell; } set { selectTypeCell = value; Changed(Change.Columns); } }
        public SelectType SelectTypeCol { get { return selectTypeCol; } set { selectTypeCol = value; } }
        public SelectType SelectTypeGroupByRow { get { return selectTypeGroupByRow; } set { selectTypeGroupByRow = value; } }
        public UIElementBorderStyle BorderStyleCell { get { return borderStyleCell; } set { borderStyleCell = value; Changed(Change.Columns); } }
        public UIElementBorderStyle BorderStyleRow { get { return borderStyleRow; } set { borderStyleRow = value; Changed(Change.Columns); } }
        public UIElementBorderStyle BorderStyleHeader { get; set; }
        public UIElementBorderStyle BorderStyleRowSelector { get; set; }
        public FilterUIType FilterUIType { get; set; }
        public FixedRowIndicator FixedRowIndicator { get; set; }
        public TipStyle TipStyleCell { get; set; }
        public int MaxSelectedRows { get; set; }
        /// <summary>Text of a group-by row: [caption], [value] and [count] are replaced.</summary>
        public string GroupByRowDescriptionMask { get; set; }

        private Appearance activeCellAppearance, activeRowAppearance, cardAreaAppearance, cellAppearance, groupByRowAppearance,
            headerAppearance, rowAppearance, rowAlternateAppearance, rowSelectorAppearance, selectedRowAppearance, selectedCellAppearance, templateAddRowAppearance;
        public Appearance ActiveCellAppearance { get { return activeCellAppearance ?? (activeCellAppearance = new Appearance()); } set { activeCellAppearance = value; Changed(Change.Paint); } }
        public Appearance ActiveRowAppearance { get { return activeRowAppearance ?? (activeRowAppearance = new Appearance()); } set { activeRowAppearance = value; Changed(Change.Paint); } }
        public Appearance CardAreaAppearance { get { return cardAreaAppearance ?? (cardAreaAppearance = new Appearance()); } set { cardAreaAppearance = value; } }
        public Appearance CellAppearance { get { return cellAppearance ?? (cellAppearance = new Appearance()); } set { cellAppearance = value; Changed(Change.Paint); } }
        public Appearance GroupByRowAppearance { get { return groupByRowAppearance ?? (groupByRowAppearance = new Appearance()); } set { groupByRowAppearance = value; Changed(Change.Paint); } }
        public Appearance HeaderAppearance { get { return headerAppearance ?? (headerAppearance = new Appearance()); } set { headerAppearance = value; Changed(Change.Paint); } }
        public Appearance RowAppearance { get { return rowAppearance ?? (rowAppearance = new Appearance()); } set { rowAppearance = value; Changed(Change.Paint); } }
        public Appearance RowAlternateAppearance { get { return rowAlternateAppearance ?? (rowAlternateAppearance = new Appearance()); } set { rowAlternateAppearance = value; Changed(Change.Paint); } }
        public Appearance RowSelectorAppearance { get { return rowSelectorAppearance ?? (rowSelectorAppearance = new Appearance()); } set { rowSelectorAppearance = value; Changed(Change.Paint); } }
        public Appearance SelectedRowAppearance { get { return selectedRowAppearance ?? (selectedRowAppearance = new Appearance()); } set { selectedRowAppearance = value; Changed(Change.Paint); } }
        public Appearance SelectedCellAppearance { get { return selectedCellAppearance ?? (selectedCellAppearance = new Appearance()); } set { selectedCellAppearance = value; Changed(Change.Paint); } }
        public Appearance TemplateAddRowAppearance { get { return templateAddRowAppearance ?? (templateAddRowAppearance = new Appearance()); } set { templateAddRowAppearance = value; } }

        internal Appearance ActiveCellAppearanceIfSet { get { return activeCellAppearance; } }
        internal Appearance ActiveRowAppearanceIfSet { get { return activeRowAppearance; } }
        internal Appearance CellAppearanceIfSet { get { return cellAppearance; } }
        internal Appearance GroupByRowAppearanceIfSet { get { return groupByRowAppearance; } }
        internal Appearance HeaderAppearanceIfSet { get { return headerAppearance; } }
        internal Appearance RowAppearanceIfSet { get { return rowAppearance; } }
        internal Appearance RowAlternateAppearanceIfSet { get { return rowAlternateAppearance; } }
        internal Appearance RowSelectorAppearanceIfSet { get { return rowSelectorAppearance; } }
        internal Appearance SelectedRowAppearanceIfSet { get { return selectedRowAppearance; } }
        internal Appearance SelectedCellAppearanceIfSet { get { return selectedCellAppearance; } }
    }

    /// <summary>The area above the rows that shows the group-by columns (or a prompt).</summary>
    public class GroupByBox
    {
        internal UltraGridLayout Layout;
        private bool hidden;
        private string prompt;
        public bool Hidden { get { return hidden; } set { hidden = value; if (Layout != null) Layout.OnChanged(Change.Columns); } }
        public string Prompt { get { return prompt; } set { prompt = value; if (Layout != null) Layout.OnChanged(Change.Paint); } }
        public UIElementBorderStyle BorderStyle { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public Appearance BandLabelAppearance { get { return bandLabelAppearance ?? (bandLabelAppearance = new Appearance()); } set { bandLabelAppearance = value; } }
        public Appearance PromptAppearance { get { return promptAppearance ?? (promptAppearance = new Appearance()); } set { promptAppearance = value; } }
        private Appearance appearance, bandLabelAppearance, promptAppearance;
        internal Appearance AppearanceIfSet { get { return appearance; } }
    }

    /// <summary>Whether empty rows fill the space below the last row.</summary>
    public class EmptyRowSettings
    {
        public bool ShowEmptyRows { get; set; }
        public EmptyRowStyle Style { get; set; }
    }

    /// <summary>The display layout of a grid: bands, overrides, appearances, value lists.</summary>
    public class UltraGridLayout
    {
        internal UltraGrid Grid;
        private readonly BandsCollection bands;
        private readonly UltraGridOverride ovr = new UltraGridOverride();
        private readonly GroupByBox groupByBox = new GroupByBox();
        private readonly ValueListsCollection valueLists = new ValueListsCollection();
        private readonly AppearancesCollection appearances = new AppearancesCollection();
        private readonly EmptyRowSettings emptyRowSettings = new EmptyRowSettings();
        private ViewStyleBand viewStyleBand;
        private ViewStyle viewStyle = ViewStyle.MultiBand;
        private AutoFitStyle autoFitStyle;
        private Appearance appearance;

        internal UltraGridLayout(UltraGrid grid)
        {
            Grid = grid;
            bands = new BandsCollection(this);
            ovr.Layout = this;
            groupByBox.Layout = this;
        }

        internal void OnChanged(Change c) { if (Grid != null) Grid.OnLayoutChanged(c); }

        public BandsCollection Bands { get { return bands; } }
        public UltraGridOverride Override { get { return ovr; } }
        public GroupByBox GroupByBox { get { return groupByBox; } }
        public ValueListsCollection ValueLists { get { return valueLists; } }
        public AppearancesCollection Appearances { get { return appearances; } }
        public EmptyRowSettings EmptyRowSettings { get { return emptyRowSettings; } }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; OnChanged(Change.Paint); } }
        internal Appearance AppearanceIfSet { get { return appearance; } }

        /// <summary>OutlookGroupBy shows the group-by box and groups rows by the group-by columns.</summary>
        public ViewStyleBand ViewStyleBand { get { return viewStyleBand; } set { viewStyleBand = value; OnChanged(Change.Sort); } }
        public ViewStyle ViewStyle { get { return viewStyle; } set { viewStyle = value; OnChanged(Change.Rows); } }
        public AutoFitStyle AutoFitStyle { get { return autoFitStyle; } set { autoFitStyle = value; OnChanged(Change.Columns); } }
        public UIElementBorderStyle BorderStyle { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public int InterBandSpacing { get; set; }
        public RowConnectorStyle RowConnectorStyle { get; set; }
        public Color RowConnectorColor { get; set; }
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public TabNavigation TabNavigation { get; set; }
        public bool UseFixedHeaders { get; set; }
        public object FilterDropDownButtonImage { get; set; }

        public RowsCollection Rows { get { return Grid.Rows; } }
        public UltraGridRow ActiveRow { get { return Grid.ActiveRow; } set { Grid.ActiveRow = value; } }
        public UltraGridCell ActiveCell { get { return Grid.ActiveCell; } set { Grid.ActiveCell = value; } }

        /// <summary>The element tree of the grid as it is shown now.</summary>
        public UltraGridUIElement UIElement { get { return Grid.GetRootElement(); } }

        // ---- saving and loading the column layout ----

        /// <summary>Writes the band 0 column layout (position, width, hidden, caption, sort) as XML.</summary>
        public void SaveAsXml(string fileName)
        {
            using (var s = File.Create(fileName)) SaveAsXml(s);
        }

        /// <summary>
        /// This stub writes its own small XML: band keys, then each column's key, position, width,
        /// hidden flag and caption, then the sort list. Infragistics saves the whole display layout
        /// in its own format, so a file written by one is not read by the other.
        /// </summary>
        public void SaveAsXml(Stream stream)
        {
            var doc = new XmlDocument();
            var root = doc.AppendChild(doc.CreateElement("GridLayout"));
            foreach (UltraGridBand band in bands)
            {
                var be = (XmlElement)root.AppendChild(doc.CreateElement("Band"));
                be.SetAttribute("Key", band.Key ?? "");
                foreach (UltraGridColumn c in band.Columns)
                {
                    var ce = (XmlElement)be.AppendChild(doc.CreateElement("Column"));
                    ce.SetAttribute("Key", c.Key);
                    ce.SetAttribute("Position", c.Header.VisiblePosition.ToString(CultureInfo.InvariantCulture));
                    ce.SetAttribute("Width", c.Width.ToString(CultureInfo.InvariantCulture));
                    ce.SetAttribute("Hidden", c.Hidden ? "1" : "0");
                    ce.SetAttribute("Caption", c.Header.Caption ?? "");
                }
                for (int i = 0; i < band.SortedColumns.Count; i++)
                {
                    var c = band.SortedColumns[i];
                    var se = (XmlElement)be.AppendChild(doc.CreateElement("Sort"));
                    se.SetAttribute("Key", c.Key);
                    se.SetAttribute("Descending", c.SortIndicator == SortIndicator.Descending ? "1" : "0");
                    se.SetAttribute("GroupBy", c.IsGroupByColumn ? "1" : "0");
                }
            }
            doc.Save(stream);
        }

        public void LoadFromXml(string fileName, PropertyCategories categories)
        {
            using (var s = File.OpenRead(fileName)) LoadFromXml(s, categories);
        }

        public void LoadFromXml(string fileName) { LoadFromXml(fileName, PropertyCategories.All); }

        /// <summary>Applies a layout written by SaveAsXml to the bands and columns that exist now.</summary>
        public void LoadFromXml(Stream stream, PropertyCategories categories)
        {
            // The categories argument is ignored here, so every setting this stub reads is
            // applied. Infragistics loads only the chosen property categories.
            var doc = new XmlDocument();
            try { doc.Load(stream); } catch (XmlException) { return; }
            foreach (XmlElement be in doc.DocumentElement.SelectNodes("Band"))
            {
                UltraGridBand band = bands.Find(be.GetAttribute("Key"));
                if (band == null) continue;
                foreach (XmlElement ce in be.SelectNodes("Column"))
                {
                    var c = band.Columns.Find(ce.GetAttribute("Key"));
                    if (c == null) continue;
                    int v;
                    if (int.TryParse(ce.GetAttribute("Width"), NumberStyles.Integer, CultureInfo.InvariantCulture, out v)) c.Width = v;
                    if (int.TryParse(ce.GetAttribute("Position"), NumberStyles.Integer, CultureInfo.InvariantCulture, out v)) c.Header.VisiblePosition = v;
                    c.Hidden = ce.GetAttribute("Hidden") == "1";
                }
                band.SortedColumns.Clear();
                foreach (XmlElement se in be.SelectNodes("Sort"))
                {
                    var c = band.Columns.Find(se.GetAttribute("Key"));
                    if (c != null) band.SortedColumns.Add(c, se.GetAttribute("Descending") == "1", se.GetAttribute("GroupBy") == "1");
                }
            }
        }
    }

    public class BandsCollection : IEnumerable
    {
        private readonly List<UltraGridBand> list = new List<UltraGridBand>();
        private readonly UltraGridLayout layout;
        internal BandsCollection(UltraGridLayout layout) { this.layout = layout; }
        public int Count { get { return list.Count; } }
        public UltraGridBand this[int index] { get { return list[index]; } }
        public UltraGridBand this[string key]
        {
            get { var b = Find(key); if (b == null) throw new ArgumentException("Band not found: " + key); return b; }
        }
        internal UltraGridBand Find(string key) { return list.Find(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public bool Exists(string key) { return Find(key) != null; }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        internal void Add(UltraGridBand band) { band.Layout = layout; band.Index = list.Count; list.Add(band); }
        internal void Clear() { list.Clear(); }
        internal List<UltraGridBand> List { get { return list; } }
    }

    /// <summary>A level of the data: its columns, sort, filters and settings.</summary>
    public class UltraGridBand
    {
        internal UltraGridLayout Layout;
        private readonly ColumnsCollection columns;
        private readonly SortedColumnsCollection sortedColumns;
        private readonly ColumnFiltersCollection columnFilters;
        private UltraGridOverride ovr;
        private bool hidden;
        private DefaultableBoolean colHeadersVisible = DefaultableBoolean.Default;

        public UltraGridBand(string key, int parentIndex)
        {
            Key = key;
            columns = new ColumnsCollection(this);
            sortedColumns = new SortedColumnsCollection(this);
            columnFilters = new ColumnFiltersCollection(this);
        }

        internal void Changed(Change c) { if (Layout != null) Layout.OnChanged(c); }

        public string Key { get; set; }
        public int Index { get; internal set; }
        public UltraGridBand ParentBand { get; internal set; }
        /// <summary>The list property of the parent band's objects that gives this band's rows.</summary>
        public UltraGridColumn ParentColumn { get; internal set; }
        internal PropertyDescriptor RelationProperty;
        public ColumnsCollection Columns { get { return columns; } }
        public SortedColumnsCollection SortedColumns { get { return sortedColumns; } }
        public ColumnFiltersCollection ColumnFilters { get { return columnFilters; } }
        public UltraGridOverride Override
        {
            get { if (ovr == null) { ovr = new UltraGridOverride(); ovr.Layout = Layout; } return ovr; }
        }
        public bool Hidden { get { return hidden; } set { hidden = value; Changed(Change.Rows); } }
        public bool CardView { get; set; }
        public bool ColHeadersVisible
        {
            get { return colHeadersVisible != DefaultableBoolean.False; }
            set { colHeadersVisible = value ? DefaultableBoolean.True : DefaultableBoolean.False; Changed(Change.Columns); }
        }
        public bool HeaderVisible { get; set; }
        /// <summary>The band's caption header; it is not shown here, so its height is 0 unless made visible.</summary>
        public BandHeader Header { get { return header ?? (header = new BandHeader(this)); } }
        private BandHeader header;
        public string AddButtonCaption { get; set; }
        public int Indentation { get; set; }
        public int IndentationDefault { get { return 16; } }
        public UltraGridLayout LayoutOwner { get { return Layout; } }

        public UltraGridColumn GetFirstVisibleCol(ColScrollRegion region, bool includeAllBands)
        {
            // This stub ignores region and includeAllBands and always returns the first visible
            // column of this band. Infragistics takes the column scroll region, and other bands
            // when asked, into account.
            var v = columns.VisibleOrdered();
            return v.Count > 0 ? v[0] : null;
        }

        /// <summary>Sizes the columns to their contents.</summary>
        public void PerformAutoResizeColumns(bool sizeHiddenColumns, PerformAutoSizeType autoSizeType)
        {
            foreach (UltraGridColumn c in columns)
                if (sizeHiddenColumns || !c.Hidden) c.PerformAutoResize(autoSizeType);
        }

        public void PerformAutoResizeColumns(bool sizeHiddenColumns, PerformAutoSizeType autoSizeType, bool includeHeader)
        {
            PerformAutoResizeColumns(sizeHiddenColumns, autoSizeType);
        }

        // Setting resolution: the band's own override first, then the layout's.
        internal T Resolve<T>(Func<UltraGridOverride, T> get, T dflt)
        {
            if (ovr != null) { T v = get(ovr); if (!IsDefault(v)) return v; }
            if (Layout != null) { T v = get(Layout.Override); if (!IsDefault(v)) return v; }
            return dflt;
        }

        private static bool IsDefault<T>(T v)
        {
            if (v == null) return true;
            if (v is int) return (int)(object)v <= 0;
            return Convert.ToInt32(v) == 0;
        }

        internal UltraGridOverride OwnOverride { get { return ovr; } }

        internal bool AllowUpdate { get { return Resolve(o => o.AllowUpdate, DefaultableBoolean.True) != DefaultableBoolean.False; } }
        internal bool AllowDelete { get { return Resolve(o => o.AllowDelete, DefaultableBoolean.True) != DefaultableBoolean.False; } }
        internal CellClickAction CellClickAction { get { return Resolve(o => o.CellClickAction, CellClickAction.Edit); } }
        internal SelectType SelectTypeRow { get { return Resolve(o => o.SelectTypeRow, SelectType.Extended); } }
        internal SelectType SelectTypeCell { get { return Resolve(o => o.SelectTypeCell, SelectType.Extended); } }
        internal HeaderClickAction HeaderClickAction { get { return Resolve(o => o.HeaderClickAction, HeaderClickAction.SortSingle); } }
        internal bool RowSelectors { get { return Resolve(o => o.RowSelectors, DefaultableBoolean.True) != DefaultableBoolean.False; } }
        internal bool AllowRowFiltering { get { return Resolve(o => o.AllowRowFiltering, DefaultableBoolean.False) == DefaultableBoolean.True; } }
        internal bool AllowColMoving { get { var v = Resolve(o => o.AllowColMoving, UltraWinGrid.AllowColMoving.WithinBand); return v != UltraWinGrid.AllowColMoving.NotAllowed; } }
        internal bool AllowColSizing { get { return Resolve(o => o.AllowColSizing, UltraWinGrid.AllowColSizing.Free) != UltraWinGrid.AllowColSizing.None; } }
        internal bool CellMultiLine { get { return Resolve(o => o.CellMultiLine, DefaultableBoolean.False) == DefaultableBoolean.True; } }
        internal string GroupByRowDescriptionMask { get { var m = ovr != null ? ovr.GroupByRowDescriptionMask : null; return m ?? (Layout != null ? Layout.Override.GroupByRowDescriptionMask : null); } }

        public override string ToString() { return Key; }
    }

    public class ColumnsCollection : IEnumerable
    {
        private readonly List<UltraGridColumn> list = new List<UltraGridColumn>();
        private readonly UltraGridBand band;
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index]; } }
        public UltraGridColumn this[string key]
        {
            get { var c = Find(key); if (c == null) throw new ArgumentException("Column not found: " + key, "key"); return c; }
        }
        public UltraGridColumn this[object keyOrIndex]
        {
            get { return keyOrIndex is string ? this[(string)keyOrIndex] : this[Convert.ToInt32(keyOrIndex)]; }
        }
        internal UltraGridColumn Find(string key) { return key == null ? null : list.Find(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public bool Exists(string key) { return Find(key) != null; }
        public IEnumerator GetEnumerator() { return new ColumnEnumerator(list); }

        /// <summary>Adds an unbound column: its cells hold their own values.</summary>
        public UltraGridColumn Add(string key) { return Add(key, key); }
        public UltraGridColumn Add(string key, string caption)
        {
            var c = new UltraGridColumn(key);
            c.Header.Caption = caption;
            c.IsBound = false;
            Attach(c);
            band.Changed(Change.Columns);
            return c;
        }
        public UltraGridColumn Add() { return Add("Column" + list.Count); }

        public void AddRange(object[] columns)
        {
            foreach (var o in columns) { var c = o as UltraGridColumn; if (c != null && !list.Contains(c)) Attach(c); }
            band.Changed(Change.Columns);
        }

        public void Remove(UltraGridColumn column) { list.Remove(column); Reindex(); band.Changed(Change.Columns); }
        public void Remove(string key) { var c = Find(key); if (c != null) Remove(c); }
        public void Remove(int index) { Remove(list[index]); }

        /// <summary>Removes the columns that no data field stands behind.</summary>
        public void ClearUnbound() { list.RemoveAll(c => !c.IsBound); Reindex(); band.Changed(Change.Columns); }

        internal void Attach(UltraGridColumn c)
        {
            c.Band = band;
            c.Index = list.Count;
            if (c.Header.VisiblePositionRaw < 0) c.Header.VisiblePositionRaw = list.Count;
            list.Add(c);
        }

        private void Reindex() { for (int i = 0; i < list.Count; i++) list[i].Index = i; }
        internal List<UltraGridColumn> List { get { return list; } }

        /// <summary>The columns shown, in their visible order.</summary>
        internal List<UltraGridColumn> VisibleOrdered()
        {
            var v = list.FindAll(c => !c.Hidden && !(c.HiddenWhenGroupBy == DefaultableBoolean.True && c.IsGroupByColumn));
            v.Sort((a, b) => a.Header.VisiblePosition != b.Header.VisiblePosition ? a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition) : a.Index.CompareTo(b.Index));
            return v;
        }
    }

    public class ColumnEnumerator : IEnumerator
    {
        private readonly List<UltraGridColumn> list;
        private int pos = -1;
        internal ColumnEnumerator(List<UltraGridColumn> list) { this.list = new List<UltraGridColumn>(list); }
        public UltraGridColumn Current { get { return list[pos]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { pos++; return pos < list.Count; }
        public void Reset() { pos = -1; }
    }

    /// <summary>A column of a band: a data field (or an unbound value) with its display settings.</summary>
    public class UltraGridColumn
    {
        private readonly ColumnHeader header;
        private bool hidden;
        private int width = 100;
        private string format;
        private ValueList valueList;
        private ColumnStyle style;
        private Activation cellActivation;
        private Appearance cellAppearance;
        private SortIndicator sortIndicator = SortIndicator.None;
        private HAlign cellHAlign;
        internal PropertyDescriptor Property;
        internal bool IsBound = true;
        internal bool WidthSet;

        public UltraGridColumn(string key)
        {
            Key = key;
            header = new ColumnHeader(this);
        }

        internal void Changed(Change c) { if (Band != null) Band.Changed(c); }

        public string Key { get; set; }
        public int Index { get; internal set; }
        public UltraGridBand Band { get; internal set; }
        public ColumnHeader Header { get { return header; } }
        public bool Hidden { get { return hidden; } set { if (hidden == value) return; hidden = value; Changed(Change.Columns); } }
        public DefaultableBoolean HiddenWhenGroupBy { get; set; }
        public int Width { get { return width; } set { width = Math.Max(0, value); WidthSet = true; Changed(Change.Columns); } }
        internal void SetWidthQuiet(int w) { width = w; WidthSet = true; }
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public string Format { get { return format; } set { format = value; Changed(Change.Paint); } }
        public IFormatProvider FormatInfo { get; set; }
        public string MaskInput { get; set; }
        public Nullable Nullable { get; set; }
        public object DefaultCellValue { get; set; }
        public string NullText { get; set; }
        public ValueList ValueList { get { return valueList; } set { valueList = value; Changed(Change.Columns); } }
        public ColumnStyle Style { get { return style; } set { style = value; Changed(Change.Columns); } }
        public Activation CellActivation { get { return cellActivation; } set { cellActivation = value; Changed(Change.Columns); } }
        public CellClickAction CellClickAction { get; set; }
        public Appearance CellAppearance { get { return cellAppearance ?? (cellAppearance = new Appearance()); } set { cellAppearance = value; Changed(Change.Paint); } }
        internal Appearance CellAppearanceIfSet { get { return cellAppearance; } }
        public DefaultableBoolean CellMultiLine { get; set; }
        public ExcludeFromColumnChooser ExcludeFromColumnChooser { get; set; }
        public string ColumnChooserCaption { get; set; }
        public DefaultableBoolean AllowGroupBy { get; set; }
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public ColumnAutoSizeMode AutoSizeMode { get; set; }
        public bool AutoEdit { get; set; }
        public ButtonDisplayStyle ButtonDisplayStyle { get; set; }
        public bool TabStop { get; set; }
        public object Tag { get; set; }
        public bool IsGroupByColumn { get { return Band != null && Band.SortedColumns.IsGroupBy(this); } }
        public bool IsBoundColumn { get { return IsBound; } }
        public bool IsReadOnly { get { return Property != null && Property.IsReadOnly; } }

        private Type dataType;
        public Type DataType
        {
            get { return dataType ?? (Property != null ? Property.PropertyType : typeof(string)); }
            set { dataType = value; Changed(Change.Columns); }
        }

        /// <summary>Setting it sorts the rows by this column (Nothing/None removes the sort).</summary>
        public SortIndicator SortIndicator
        {
            get { return sortIndicator; }
            set
            {
                if (Band == null) { sortIndicator = value; return; }
                if (value == SortIndicator.Ascending || value == SortIndicator.Descending)
                {
                    sortIndicator = value;
                    if (!Band.SortedColumns.Contains(this)) Band.SortedColumns.AddInternal(this, false);
                    Changed(Change.Sort);
                }
                else
                {
                    sortIndicator = value;
                    Band.SortedColumns.Remove(this);
                }
            }
        }
        internal void SetSortIndicator(SortIndicator v) { sortIndicator = v; }

        /// <summary>Sizes the column to fit its header and the texts of its cells.</summary>
        public void PerformAutoResize() { PerformAutoResize(PerformAutoSizeType.AllRowsInBand); }
        public void PerformAutoResize(PerformAutoSizeType type)
        {
            var grid = Band != null && Band.Layout != null ? Band.Layout.Grid : null;
            if (grid == null) return;
            int w = grid.MeasureColumn(this, type == PerformAutoSizeType.VisibleRows);
            if (MaxWidth > 0) w = Math.Min(w, MaxWidth);
            if (MinWidth > 0) w = Math.Max(w, MinWidth);
            Width = w;
        }
        /// <summary>
        /// rows is ignored here and every row of the band is measured, unlike Infragistics, which
        /// sizes the column from that many rows only.
        /// </summary>
        public void PerformAutoResize(int rows) { PerformAutoResize(); }

        /// <summary>The resolved activation for a cell in this column.</summary>
        internal bool EditableByUser
        {
            get
            {
                if (cellActivation != Activation.AllowEdit) return false;
                if (Band != null && !Band.AllowUpdate) return false;
                if (IsBound && Property != null && Property.IsReadOnly) return false;
                var cca = CellClickAction != CellClickAction.Default ? CellClickAction : Band != null ? Band.CellClickAction : CellClickAction.Edit;
                return cca != CellClickAction.RowSelect && cca != CellClickAction.CellSelect;
            }
        }

        internal HAlign CellHAlign { get { return cellHAlign; } set { cellHAlign = value; } }

        public override string ToString() { return Key; }
    }

    /// <summary>The caption header of a band.</summary>
    public class BandHeader
    {
        private readonly UltraGridBand band;
        internal BandHeader(UltraGridBand band) { this.band = band; }
        public string Caption { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        private Appearance appearance;
        public int Height
        {
            get
            {
                if (!band.HeaderVisible) return 0;
                var g = band.Layout != null ? band.Layout.Grid : null;
                return g == null ? 20 : g.HeaderHeight;
            }
        }
    }

    /// <summary>The header of a column.</summary>
    public class ColumnHeader
    {
        private readonly UltraGridColumn column;
        private string caption;
        internal int VisiblePositionRaw = -1;
        private Appearance appearance;

        internal ColumnHeader(UltraGridColumn column) { this.column = column; }
        public UltraGridColumn Column { get { return column; } }
        public UltraGridBand Band { get { return column.Band; } }
        public string Caption { get { return caption ?? column.Key; } set { caption = value; column.Changed(Change.Columns); } }
        public int VisiblePosition
        {
            get { return VisiblePositionRaw < 0 ? column.Index : VisiblePositionRaw; }
            set
            {
                // Other columns move aside so that each position stays unique, as moving a header does.
                if (column.Band != null)
                {
                    var ordered = column.Band.Columns.List.FindAll(c => c != column);
                    ordered.Sort((a, b) => a.Header.VisiblePosition.CompareTo(b.Header.VisiblePosition));
                    int pos = Math.Max(0, Math.Min(value, ordered.Count));
                    ordered.Insert(pos, column);
                    for (int i = 0; i < ordered.Count; i++) ordered[i].Header.VisiblePositionRaw = i;
                }
                else VisiblePositionRaw = value;
                column.Changed(Change.Columns);
            }
        }
        public int VisiblePositionWithinBand { get { return VisiblePosition; } }
        public bool Fixed { get; set; }
        public bool Enabled { get; set; } = true;
        public int Height { get { var g = Band != null && Band.Layout != null ? Band.Layout.Grid : null; return g == null ? 20 : g.HeaderHeight; } }
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; column.Changed(Change.Paint); } }
        internal Appearance AppearanceIfSet { get { return appearance; } }
        public override string ToString() { return Caption; }
    }

    /// <summary>The columns the rows are sorted (and grouped) by, in order.</summary>
    public class SortedColumnsCollection : IEnumerable
    {
        private readonly List<UltraGridColumn> list = new List<UltraGridColumn>();
        private readonly HashSet<UltraGridColumn> groupBy = new HashSet<UltraGridColumn>();
        private readonly UltraGridBand band;
        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Count { get { return list.Count; } }
        public UltraGridColumn this[int index] { get { return list[index]; } }
        public UltraGridColumn this[string key] { get { return list.Find(c => c.Key == key); } }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        public bool Contains(UltraGridColumn column) { return list.Contains(column); }
        internal bool IsGroupBy(UltraGridColumn column) { return groupBy.Contains(column); }

        public int Add(UltraGridColumn column, bool descending) { return Add(column, descending, false); }
        public int Add(string key, bool descending, bool groupByThisColumn = false) { return Add(band.Columns[key], descending, groupByThisColumn); }

        /// <summary>Sorts by the column; groupBy also groups the rows by its values. Group-by columns
        /// come before the plain sort columns.</summary>
        public int Add(UltraGridColumn column, bool descending, bool groupByThisColumn)
        {
            if (column == null) return -1;
            list.Remove(column);
            this.groupBy.Remove(column);
            column.SetSortIndicator(descending ? SortIndicator.Descending : SortIndicator.Ascending);
            int idx;
            if (groupByThisColumn)
            {
                this.groupBy.Add(column);
                idx = list.FindIndex(c => !this.groupBy.Contains(c));
                if (idx < 0) idx = list.Count;
                list.Insert(idx, column);
            }
            else { list.Add(column); idx = list.Count - 1; }
            band.Changed(Change.Sort);
            return idx;
        }

        internal void AddInternal(UltraGridColumn column, bool groupBy)
        {
            if (!list.Contains(column)) list.Add(column);
            if (groupBy) this.groupBy.Add(column);
        }

        public void Remove(UltraGridColumn column)
        {
            if (list.Remove(column)) { groupBy.Remove(column); column.SetSortIndicator(SortIndicator.None); band.Changed(Change.Sort); }
        }

        public void Clear()
        {
            foreach (var c in list) c.SetSortIndicator(SortIndicator.None);
            list.Clear(); groupBy.Clear();
            band.Changed(Change.Sort);
        }

        /// <summary>Sorts the rows again (after their values changed).</summary>
        public void RefreshSort(bool regroup) { band.Changed(Change.Sort); }
        internal List<UltraGridColumn> List { get { return list; } }
    }

    public class ColumnFiltersCollection : IEnumerable
    {
        private readonly Dictionary<UltraGridColumn, ColumnFilter> map = new Dictionary<UltraGridColumn, ColumnFilter>();
        private readonly UltraGridBand band;
        internal ColumnFiltersCollection(UltraGridBand band) { this.band = band; }
        public ColumnFilter this[string key] { get { return this[band.Columns[key]]; } }
        public ColumnFilter this[int index] { get { return this[band.Columns[index]]; } }
        public ColumnFilter this[UltraGridColumn column]
        {
            get
            {
                ColumnFilter f;
                if (!map.TryGetValue(column, out f)) { f = new ColumnFilter(column); map[column] = f; }
                return f;
            }
        }
        public void ClearAllFilters() { foreach (var f in map.Values) f.FilterConditions.ClearNoNotify(); band.Changed(Change.Filter); }
        public IEnumerator GetEnumerator() { return map.Values.GetEnumerator(); }
        internal IEnumerable<ColumnFilter> Filters { get { return map.Values; } }
    }

    /// <summary>The conditions a column's values must meet for a row to be shown.</summary>
    public class ColumnFilter
    {
        private readonly FilterConditionsCollection conditions;
        internal ColumnFilter(UltraGridColumn column) { Column = column; conditions = new FilterConditionsCollection(this); }
        public UltraGridColumn Column { get; private set; }
        public FilterConditionsCollection FilterConditions { get { return conditions; } }
        public FilterLogicalOperator LogicalOperator { get; set; }
        public void ClearFilterConditions() { conditions.Clear(); }

        internal bool Passes(object value)
        {
            if (conditions.Count == 0) return true;
            bool and = LogicalOperator == FilterLogicalOperator.And;
            foreach (FilterCondition c in conditions)
            {
                bool ok = c.Meets(value);
                if (and && !ok) return false;
                if (!and && ok) return true;
            }
            return and;
        }
        internal void Changed() { Column.Changed(Change.Filter); }
    }

    public class FilterConditionsCollection : IEnumerable
    {
        private readonly List<FilterCondition> list = new List<FilterCondition>();
        private readonly ColumnFilter owner;
        internal FilterConditionsCollection(ColumnFilter owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public FilterCondition this[int index] { get { return list[index]; } }
        public FilterCondition Add(FilterComparisionOperator op, object compareValue)
        {
            var c = new FilterCondition(owner.Column, op, compareValue);
            list.Add(c);
            owner.Changed();
            return c;
        }
        public FilterCondition Add(FilterCondition condition)
        {
            if (condition.Column == null) condition.Column = owner.Column;
            list.Add(condition);
            owner.Changed();
            return condition;
        }
        public void Clear() { list.Clear(); owner.Changed(); }
        internal void ClearNoNotify() { list.Clear(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
    }

    public class FilterCondition
    {
        public FilterCondition(UltraGridColumn column, FilterComparisionOperator op, object compareValue) { Column = column; ComparisionOperator = op; CompareValue = compareValue; }
        public FilterCondition(FilterComparisionOperator op, object compareValue) : this(null, op, compareValue) { }
        public UltraGridColumn Column { get; internal set; }
        public FilterComparisionOperator ComparisionOperator { get; set; }
        public object CompareValue { get; set; }

        internal bool Meets(object value)
        {
            string sv = value == null || value is DBNull ? "" : Convert.ToString(value, CultureInfo.CurrentCulture);
            string sc = CompareValue == null || CompareValue is DBNull ? "" : Convert.ToString(CompareValue, CultureInfo.CurrentCulture);
            int cmp = RowComparer.CompareValues(value, CompareValue);
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return cmp == 0;
                case FilterComparisionOperator.NotEquals: return cmp != 0;
                case FilterComparisionOperator.LessThan: return cmp < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return cmp <= 0;
                case FilterComparisionOperator.GreaterThan: return cmp > 0;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return cmp >= 0;
                case FilterComparisionOperator.StartsWith: return sv.StartsWith(sc, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotStartWith: return !sv.StartsWith(sc, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.EndsWith: return sv.EndsWith(sc, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.DoesNotEndWith: return !sv.EndsWith(sc, StringComparison.CurrentCultureIgnoreCase);
                case FilterComparisionOperator.Contains: return sv.IndexOf(sc, StringComparison.CurrentCultureIgnoreCase) >= 0;
                case FilterComparisionOperator.DoesNotContain: return sv.IndexOf(sc, StringComparison.CurrentCultureIgnoreCase) < 0;
                case FilterComparisionOperator.Like: return Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(sv, sc, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.NotLike: return !Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(sv, sc, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.Match: return System.Text.RegularExpressions.Regex.IsMatch(sv, sc);
                case FilterComparisionOperator.DoesNotMatch: return !System.Text.RegularExpressions.Regex.IsMatch(sv, sc);
            }
            return true;
        }
    }

    /// <summary>The grid's localisable texts; parts replace them through the customizer.</summary>
    public static class Resources
    {
        private static readonly Infragistics.Shared.ResourceCustomizer customizer = new Infragistics.Shared.ResourceCustomizer();
        public static Infragistics.Shared.ResourceCustomizer Customizer { get { return customizer; } }
    }
}

namespace Infragistics.Win.Layout
{
    public enum GridBagLayoutAllowMoving { Default = 0, None = 1, AllowAll = 2 }
}

namespace Infragistics.Shared
{
    /// <summary>Replacement texts for a control family's built-in strings.</summary>
    public class ResourceCustomizer
    {
        private readonly System.Collections.Generic.Dictionary<string, string> map = new System.Collections.Generic.Dictionary<string, string>();
        public void SetCustomizedString(string resourceName, string customizedText) { map[resourceName] = customizedText; }
        public string GetCustomizedString(string resourceName) { string s; return map.TryGetValue(resourceName, out s) ? s : null; }
        public void ResetCustomizedString(string resourceName) { map.Remove(resourceName); }
        public void ResetAllCustomizedStrings() { map.Clear(); }
    }
}
