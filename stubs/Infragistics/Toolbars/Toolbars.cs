// Stand-in for the suite's toolbars manager (Infragistics.Win.UltraWinToolbars), built on MenuStrip,
// ToolStrip and ContextMenuStrip: tools by key with properties shared by every instance of a key,
// menus, popup menus, state buttons, the MDI window list, ToolClick/BeforeToolDropdown, and a
// saved layout of the toolbars.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolbars
{
    /// <summary>
    /// Keeps tools by key, with the caption, enabled, visible and image of a key held by the
    /// manager's tool of that key, so that every placed instance shows the same values. Toolbars
    /// are built as WinForms MenuStrip or ToolStrip controls inside dock areas at the container's
    /// edges, and popup menus are built as ContextMenuStrip controls. A submenu is filled from its
    /// tools each time it opens, after BeforeToolDropdown has let it open. A change to a shared
    /// property refreshes every item made for that key, and any change to the structure rebuilds
    /// all the strips, except during BeginInit or BeginUpdate. The saved layout stores toolbar
    /// visibility and place, the state of state buttons and LockToolbars.
    /// </summary>
    public enum ToolbarStyle { Default = 0, Office2000 = 1, OfficeXP = 2, Office2003 = 3, VisualStudio2005 = 4, Office2007 = 5 }
    public enum DockedPosition { Top = 0, Bottom = 1, Left = 2, Right = 3, Floating = 4 }
    public enum StateButtonMenuDisplayStyle { Default = 0, DisplayCheckmark = 1, DisplayToolImage = 2 }
    public enum DropDownArrowStyle { Default = 0, None = 1, Standard = 2, Segmented = 3 }
    public enum ToolDisplayStyle { Default = 0, DefaultForToolType = 1, ImageOnlyOnToolbars = 2, ImageAndText = 3, TextOnlyAlways = 4, TextOnlyInMenus = 5 }
    public enum GrabHandleStyle { Default = 0, None = 1, NoGlyph = 2, Standard = 3 }

    public class ToolClickEventArgs : EventArgs
    {
        internal ToolClickEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; private set; }
        /// <summary>
        /// Always null here, unlike the suite, where a click on an item of a list tool gives that
        /// item.
        /// </summary>
        public ListToolItem ListToolItem { get { return null; } }
    }

    public class ListToolItem { }

    public class BeforeToolDropdownEventArgs : CancelEventArgs
    {
        internal BeforeToolDropdownEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; private set; }
    }

    public class ToolDropdownEventArgs : EventArgs
    {
        internal ToolDropdownEventArgs(ToolBase tool) { Tool = tool; }
        public ToolBase Tool { get; private set; }
    }

    public delegate void ToolClickEventHandler(object sender, ToolClickEventArgs e);
    public delegate void BeforeToolDropdownEventHandler(object sender, BeforeToolDropdownEventArgs e);
    public delegate void ToolDropdownEventHandler(object sender, ToolDropdownEventArgs e);

    /// <summary>The appearance (image) a tool shows.</summary>
    public class ToolAppearances
    {
        internal SharedProps Owner;
        private Appearance appearance;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; if (Owner != null) Owner.Changed(); } }
        /// <summary>
        /// Only an Image object in Appearance.Image is shown here. An image index into
        /// ImageListSmall or ImageListLarge gives no image, unlike the suite, which takes the image
        /// at that index from the manager's image list.
        /// </summary>
        internal Image Image { get { return appearance == null ? null : appearance.Image as Image; } }
    }

    /// <summary>Properties shared by every instance of a tool key (caption, enabled, visible, image...).</summary>
    public class SharedProps
    {
        internal ToolBase Owner;
        private string caption;
        private bool enabled = true, visible = true;
        private Shortcut shortcut;
        internal bool CheckedState;
        private readonly ToolAppearances small = new ToolAppearances(), large = new ToolAppearances();
        internal SharedProps() { small.Owner = this; large.Owner = this; }

        internal void Changed() { if (Owner != null && Owner.Manager != null) Owner.Manager.RefreshKey(Owner.Key); }

        public string Caption { get { return caption; } set { caption = value; Changed(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
        public Shortcut Shortcut { get { return shortcut; } set { shortcut = value; Changed(); } }
        public string ToolTipText { get; set; }
        public string StatusText { get; set; }
        public string Category { get; set; }
        public bool ShowInCustomizer { get; set; } = true;
        public string CustomizerCaption { get; set; }
        public string DescriptionOnMenu { get; set; }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public object Tag { get; set; }
        public int Width { get; set; }
        public bool Spring { get; set; }
        public ToolAppearances AppearancesSmall { get { return small; } }
        public ToolAppearances AppearancesLarge { get { return large; } }
        internal Image Image { get { return small.Image ?? large.Image; } }
    }

    /// <summary>Properties of one placement of a tool (on a toolbar or in a menu).</summary>
    public class InstanceProps
    {
        internal ToolBase Owner;
        private bool isFirstInGroup;
        private string caption;
        private bool? visible;
        public bool IsFirstInGroup { get { return isFirstInGroup; } set { isFirstInGroup = value; Notify(); } }
        public string Caption { get { return caption; } set { caption = value; Notify(); } }
        public DefaultableBoolean Visible
        {
            get { return visible == null ? DefaultableBoolean.Default : visible.Value ? DefaultableBoolean.True : DefaultableBoolean.False; }
            set { visible = value == DefaultableBoolean.Default ? (bool?)null : value == DefaultableBoolean.True; Notify(); }
        }
        public ToolDisplayStyle DisplayStyle { get; set; }
        public int Width { get; set; }
        private void Notify() { if (Owner != null && Owner.Manager != null) Owner.Manager.RefreshKey(Owner.Key); }
        internal bool? VisibleValue { get { return visible; } }
    }

    /// <summary>A tool: its key, shared and instance properties.</summary>
    public abstract class ToolBase : ICloneable
    {
        private readonly SharedProps ownShared = new SharedProps();
        private readonly InstanceProps instanceProps = new InstanceProps();
        internal UltraToolbarsManager manager;

        protected ToolBase(string key)
        {
            Key = key;
            ownShared.Owner = this;
            instanceProps.Owner = this;
        }

        public string Key { get; private set; }
        public object Tag { get; set; }
        public string ForceApplyResources { get; set; }
        public UltraToolbarsManager ToolbarsManager { get { return Manager; } }
        internal UltraToolbarsManager Manager { get { return manager; } }
        public UltraToolbar OwningToolbar { get; internal set; }
        public PopupMenuTool OwningMenu { get; internal set; }
        public InstanceProps InstanceProps { get { return instanceProps; } }
        /// <summary>The shared properties as the designer sets them on the tool itself.</summary>
        public SharedProps SharedPropsInternal { get { return ownShared; } }
        /// <summary>The shared properties of the key: those of the manager's tool of this key.</summary>
        public SharedProps SharedProps { get { var r = Root; return r == null || r == this ? ownShared : r.ownShared; } }

        /// <summary>The tool of this key in the manager's Tools (holds the shared state).</summary>
        internal ToolBase Root
        {
            get
            {
                if (manager == null) return null;
                var r = manager.Tools.Find(Key);
                return r ?? this;
            }
        }

        public bool IsRootTool { get { return manager != null && manager.Tools.Contains(this); } }
        public bool EnabledResolved { get { return SharedProps.Enabled; } }
        public bool VisibleResolved { get { return SharedProps.Visible && InstanceProps.Visible != DefaultableBoolean.False; } }
        public string CaptionResolved { get { return InstanceProps.Caption ?? SharedProps.Caption ?? Key; } }

        internal virtual void Attach(UltraToolbarsManager m) { manager = m; }

        public object Clone() { return Clone(false); }
        public virtual ToolBase Clone(bool cloneNewInstance) { var t = (ToolBase)Activator.CreateInstance(GetType(), Key); t.manager = manager; return t; }

        public override string ToString() { return Key; }
    }

    public class ButtonTool : ToolBase
    {
        public ButtonTool(string key) : base(key) { }
    }

    /// <summary>A button that stays pressed (checked) until clicked again.</summary>
    public class StateButtonTool : ToolBase
    {
        public StateButtonTool(string key) : base(key) { }
        public StateButtonTool(string key, string optionSetKey) : base(key) { OptionSetKey = optionSetKey; }
        public string OptionSetKey { get; set; }
        public StateButtonMenuDisplayStyle MenuDisplayStyle { get; set; }
        public bool Checked
        {
            get { return SharedProps.CheckedState; }
            set
            {
                if (SharedProps.CheckedState == value) return;
                SharedProps.CheckedState = value;
                if (Manager != null) { Manager.RefreshKey(Key); Manager.OnToolValueChanged(this); }
            }
        }
    }

    /// <summary>The list of the MDI parent's child windows, in a menu.</summary>
    public class MdiWindowListTool : ToolBase
    {
        public MdiWindowListTool(string key) : base(key) { }
        public bool DisplayArrangeIconsCommand { get; set; }
    }

    /// <summary>A menu of tools (a top menu, a submenu or a context menu).</summary>
    public class PopupMenuTool : ToolBase
    {
        private readonly ToolsCollection tools;
        public PopupMenuTool(string key) : base(key) { tools = new ToolsCollection(null, this); }
        /// <summary>The tools of the menu (those of the manager's tool of this key).</summary>
        public ToolsCollection Tools { get { var r = Root as PopupMenuTool; return r != null && r != this ? r.OwnTools : tools; } }
        internal ToolsCollection OwnTools { get { return tools; } }
        public DropDownArrowStyle DropDownArrowStyle { get; set; }
        public PopupMenuSettings Settings { get; } = new PopupMenuSettings();
        /// <summary>
        /// True while any menu opened through ShowPopup is open, not only this one. It is false for
        /// a menu opened from a menu bar, a tool strip or a context menu set with
        /// SetContextMenuUltra. In the suite, it tells whether this menu itself is open.
        /// </summary>
        public bool IsOpen { get { return Manager != null && Manager.IsOpen(this); } }
        public void ShowPopup() { if (Manager != null) Manager.ShowPopup(Key); }
        public void ShowPopup(Point location) { if (Manager != null) Manager.ShowPopup(Key, location); }
        public void ClosePopup() { if (Manager != null) Manager.ClosePopups(); }
        internal override void Attach(UltraToolbarsManager m) { base.Attach(m); tools.SetManager(m); }
    }

    public class PopupMenuSettings
    {
        public DefaultableBoolean AllowTearaway { get; set; }
        public int PopupStyle { get; set; }
    }

    /// <summary>Tools of the manager, a toolbar or a menu.</summary>
    public class ToolsCollection : IEnumerable
    {
        private readonly List<ToolBase> list = new List<ToolBase>();
        private UltraToolbarsManager manager;
        private readonly object owner;
        internal ToolsCollection(UltraToolbarsManager manager, object owner) { this.manager = manager; this.owner = owner; }
        internal void SetManager(UltraToolbarsManager m) { manager = m; foreach (var t in list) t.Attach(m); }

        public int Count { get { return list.Count; } }
        public ToolBase this[int index] { get { return list[index]; } }
        public ToolBase this[string key]
        {
            get { var t = Find(key); if (t == null) throw new KeyNotFoundException("Tool not found: " + key); return t; }
        }
        internal ToolBase Find(string key) { return list.FirstOrDefault(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public bool Exists(string key) { return Find(key) != null; }
        public bool Contains(ToolBase tool) { return list.Contains(tool); }
        public int IndexOf(ToolBase tool) { return list.IndexOf(tool); }

        public ToolBase Add(ToolBase tool) { Place(tool); list.Add(tool); Changed(); return tool; }
        public void AddRange(ToolBase[] tools) { foreach (var t in tools) { Place(t); list.Add(t); } Changed(); }
        public ToolBase Insert(int index, ToolBase tool) { Place(tool); list.Insert(index, tool); Changed(); return tool; }

        /// <summary>Adds an instance of the manager's tool of this key.</summary>
        public ToolBase AddTool(string key)
        {
            var root = manager == null ? null : manager.Tools.Find(key);
            if (root == null) throw new KeyNotFoundException("Tool not found: " + key);
            var inst = root.Clone(true);
            return Add(inst);
        }
        public void AddToolRange(string[] keys) { foreach (var k in keys) AddTool(k); }
        /// <summary>Removes the tool; from the manager's Tools this removes the key with all its instances.</summary>
        public void Remove(ToolBase tool)
        {
            if (tool == null) return;
            if (owner is UltraToolbarsManager && manager != null) { manager.RemoveKey(tool.Key); return; }
            list.Remove(tool);
            Changed();
        }
        internal void RemoveKeyQuiet(string key) { list.RemoveAll(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public void RemoveAt(int index) { list.RemoveAt(index); Changed(); }
        public void Clear() { list.Clear(); Changed(); }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        internal List<ToolBase> List { get { return list; } }

        private void Place(ToolBase t)
        {
            var pm = owner as PopupMenuTool;
            if (pm != null) t.OwningMenu = pm;
            var tb = owner as UltraToolbar;
            if (tb != null) t.OwningToolbar = tb;
            if (manager != null) t.Attach(manager);
        }

        private void Changed() { if (manager != null) manager.StructureChanged(); }
    }

    public class UltraToolbarSettings
    {
        public GrabHandleStyle GrabHandleStyle { get; set; }
        public DefaultableBoolean AllowHiding { get; set; }
        public DefaultableBoolean AllowCustomize { get; set; }
        public DefaultableBoolean AllowDockBottom { get; set; }
        public DefaultableBoolean AllowDockTop { get; set; }
        public DefaultableBoolean AllowFloating { get; set; }
        public DefaultableBoolean FillEntireRow { get; set; }
        public ToolDisplayStyle ToolDisplayStyle { get; set; }
    }

    /// <summary>A toolbar (or the main menu bar) and the tool instances on it.</summary>
    public class UltraToolbar
    {
        private readonly ToolsCollection tools;
        private bool visible = true;
        private DockedPosition dockedPosition;
        internal UltraToolbarsManager Manager;
        internal ToolStrip Strip;

        public UltraToolbar(string key) { Key = key; Text = key; tools = new ToolsCollection(null, this); }

        public string Key { get; private set; }
        public string Text { get; set; }
        public bool Visible { get { return visible; } set { visible = value; if (Strip != null) { Strip.Visible = value; if (Manager != null) Manager.LayoutAreas(); } } }
        public bool IsMainMenuBar { get; set; }
        public DockedPosition DockedPosition { get { return dockedPosition; } set { dockedPosition = value; if (Manager != null) Manager.StructureChanged(); } }
        public int DockedRow { get; set; }
        public int DockedColumn { get; set; }
        public Point FloatingLocation { get; set; }
        public Size FloatingSize { get; set; }
        public bool ShowInToolbarList { get; set; } = true;
        public UltraToolbarSettings Settings { get; } = new UltraToolbarSettings();
        /// <summary>The tool instances placed on the toolbar.</summary>
        public ToolsCollection Tools { get { return tools; } }
        public ToolsCollection NonInheritedTools { get { return tools; } }
        public UltraToolbarsManager ToolbarsManager { get { return Manager; } }
        internal void SetManager(UltraToolbarsManager m) { Manager = m; tools.SetManager(m); }
        public override string ToString() { return Text; }
    }

    public class ToolbarsCollection : IEnumerable
    {
        private readonly List<UltraToolbar> list = new List<UltraToolbar>();
        private readonly UltraToolbarsManager manager;
        internal ToolbarsCollection(UltraToolbarsManager manager) { this.manager = manager; }
        public int Count { get { return list.Count; } }
        public UltraToolbar this[int index] { get { return list[index]; } }
        public UltraToolbar this[string key]
        {
            get { var t = list.FirstOrDefault(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); if (t == null) throw new KeyNotFoundException("Toolbar not found: " + key); return t; }
        }
        public bool Exists(string key) { return list.Any(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public UltraToolbar AddToolbar(string key) { var t = new UltraToolbar(key); Add(t); return t; }
        public void Add(UltraToolbar toolbar) { toolbar.SetManager(manager); list.Add(toolbar); manager.StructureChanged(); }
        public void AddRange(UltraToolbar[] toolbars) { foreach (var t in toolbars) { t.SetManager(manager); list.Add(t); } manager.StructureChanged(); }
        public void Remove(UltraToolbar toolbar) { list.Remove(toolbar); manager.StructureChanged(); }
        public IEnumerator GetEnumerator() { return list.ToArray().GetEnumerator(); }
        internal List<UltraToolbar> List { get { return list; } }
    }

    /// <summary>The area at one edge of the form that holds the docked toolbars, in rows.</summary>
    public class UltraToolbarsDockArea : Control
    {
        private DockedPosition dockedPosition;
        private UltraToolbarsManager manager;
        public UltraToolbarsDockArea() { Dock = DockStyle.Top; Height = 0; }

        public DockedPosition DockedPosition
        {
            get { return dockedPosition; }
            set
            {
                dockedPosition = value;
                Dock = value == DockedPosition.Bottom ? DockStyle.Bottom : value == DockedPosition.Left ? DockStyle.Left : value == DockedPosition.Right ? DockStyle.Right : DockStyle.Top;
            }
        }

        public UltraToolbarsManager ToolbarsManager
        {
            get { return manager; }
            set { manager = value; if (value != null) value.RegisterArea(this); }
        }

        private bool Vertical { get { return dockedPosition == DockedPosition.Left || dockedPosition == DockedPosition.Right; } }

        /// <summary>Lays the toolbars out in their rows; the area's size follows.</summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            var strips = Controls.OfType<ToolStrip>().Where(s => s.Visible).ToList();
            var rows = strips.GroupBy(s => ((UltraToolbar)s.Tag).DockedRow).OrderBy(g => g.Key).ToList();
            int pos = 0;
            foreach (var row in rows)
            {
                int along = 0, thick = 0;
                foreach (var s in row.OrderBy(s => ((UltraToolbar)s.Tag).DockedColumn))
                {
                    var pref = s.GetPreferredSize(Size.Empty);
                    bool fill = s is MenuStrip || row.Count() == 1 && ((UltraToolbar)s.Tag).IsMainMenuBar;
                    if (Vertical) { s.Bounds = new Rectangle(pos, along, pref.Width, fill ? Math.Max(pref.Height, Height) : pref.Height); along += s.Height; thick = Math.Max(thick, s.Width); }
                    else { s.Bounds = new Rectangle(along, pos, fill ? Math.Max(pref.Width, Width) : pref.Width, pref.Height); along += s.Width; thick = Math.Max(thick, s.Height); }
                }
                pos += thick;
            }
            if (Vertical) { if (Width != pos) Width = pos; }
            else if (Height != pos) Height = pos;
        }
    }

    /// <summary>Keeps the tools and toolbars of a form and shows them as menus and tool strips.</summary>
    [ProvideProperty("ContextMenuUltra", typeof(Control))]
    public class UltraToolbarsManager : Component, ISupportInitialize, IExtenderProvider
    {
        private readonly ToolsCollection tools;
        private readonly ToolbarsCollection toolbars;
        private readonly List<UltraToolbarsDockArea> areas = new List<UltraToolbarsDockArea>();
        private readonly List<UltraToolbarsDockArea> ownAreas = new List<UltraToolbarsDockArea>();
        private readonly Dictionary<string, List<ToolStripItem>> items = new Dictionary<string, List<ToolStripItem>>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<Control, string> contextMenus = new Dictionary<Control, string>();
        private readonly List<ContextMenuStrip> openPopups = new List<ContextMenuStrip>();
        private Control container;
        private int initLevel, updateLevel;
        private bool built, rebuildPending;

        public UltraToolbarsManager() { tools = new ToolsCollection(this, this); toolbars = new ToolbarsCollection(this); }
        public UltraToolbarsManager(IContainer container) : this() { if (container != null) container.Add(this); }

        public ToolsCollection Tools { get { return tools; } }
        public ToolbarsCollection Toolbars { get { return toolbars; } }
        /// <summary>
        /// Stored but never read here, so every toolbar keeps the default WinForms look; the suite
        /// draws its toolbars and menus in the chosen style.
        /// </summary>
        public ToolbarStyle Style { get; set; }
        public int DesignerFlags { get; set; }
        public int ShowFullMenusDelay { get; set; }
        public bool ShowShortcutsInToolTips { get; set; }
        public bool ShowToolTips { get; set; } = true;
        /// <summary>
        /// Only saved and loaded with the layout here and never applied to the strips; in the
        /// suite, locked toolbars can't be moved by the user.
        /// </summary>
        public bool LockToolbars { get; set; }
        public bool MdiMergeable { get; set; }
        public ImageList ImageListSmall { get; set; }
        public ImageList ImageListLarge { get; set; }
        public Type DockWithinContainerBaseType { get; set; }
        public DefaultableBoolean AlwaysShowMenusExpanded { get; set; }

        /// <summary>The form (or control) the toolbars are docked in.</summary>
        public Control DockWithinContainer
        {
            get { return container; }
            set
            {
                if (container == value) return;
                if (container != null) container.HandleCreated -= OnContainerHandleCreated;
                container = value;
                if (container != null) container.HandleCreated += OnContainerHandleCreated;
                StructureChanged();
            }
        }

        private void OnContainerHandleCreated(object sender, EventArgs e) { if (!built) Build(); }

        public event ToolClickEventHandler ToolClick;
        public event BeforeToolDropdownEventHandler BeforeToolDropdown;
        public event ToolDropdownEventHandler AfterToolCloseup;
        public event ToolDropdownEventHandler ToolValueChanged;

        protected virtual void OnToolClick(ToolClickEventArgs e) { var h = ToolClick; if (h != null) h(this, e); }
        internal void OnToolValueChanged(ToolBase tool) { var h = ToolValueChanged; if (h != null) h(this, new ToolDropdownEventArgs(tool)); }

        public void BeginInit() { initLevel++; }
        public void EndInit() { if (initLevel > 0) initLevel--; if (initLevel == 0) Build(); }
        public void BeginUpdate() { updateLevel++; }
        public void EndUpdate() { if (updateLevel > 0) updateLevel--; if (updateLevel == 0 && rebuildPending) Build(); }

        /// <summary>Takes a key out of the manager, its toolbars and its menus.</summary>
        internal void RemoveKey(string key)
        {
            var roots = tools.List.ToList();
            tools.RemoveKeyQuiet(key);
            foreach (var pm in roots.OfType<PopupMenuTool>()) pm.OwnTools.RemoveKeyQuiet(key);
            foreach (UltraToolbar tb in toolbars) tb.Tools.RemoveKeyQuiet(key);
            StructureChanged();
        }

        internal void RegisterArea(UltraToolbarsDockArea area) { if (!areas.Contains(area)) areas.Add(area); }

        internal void StructureChanged()
        {
            if (!built || initLevel > 0) return;
            if (updateLevel > 0) { rebuildPending = true; return; }
            Build();
        }

        public bool CanExtend(object extendee) { return extendee is Control; }
        public string GetContextMenuUltra(Control control) { string k; return contextMenus.TryGetValue(control, out k) ? k : null; }

        /// <summary>Shows the popup menu of the key when the control is right-clicked.</summary>
        public void SetContextMenuUltra(Control control, string key)
        {
            if (control == null) return;
            contextMenus[control] = key;
            if (string.IsNullOrEmpty(key)) { control.ContextMenuStrip = null; return; }
            var cms = new ContextMenuStrip();
            cms.Opening += (s, e) =>
            {
                var pm = tools.Find(key) as PopupMenuTool;
                if (pm == null || !FireBeforeDropdown(pm)) { e.Cancel = true; return; }
                FillMenu(cms.Items, pm);
                e.Cancel = cms.Items.Count == 0;
            };
            control.ContextMenuStrip = cms;
        }

        /// <summary>Shows the popup menu tool of the key at the mouse position.</summary>
        public void ShowPopup(string key) { ShowPopup(key, Control.MousePosition); }
        public void ShowPopup(string key, Control owner) { ShowPopup(key, Control.MousePosition); }
        public void ShowPopup(string key, Point screenLocation)
        {
            var pm = tools.Find(key) as PopupMenuTool;
            if (pm == null || !FireBeforeDropdown(pm)) return;
            var cms = new ContextMenuStrip();
            FillMenu(cms.Items, pm);
            if (cms.Items.Count == 0) return;
            cms.Closed += (s, e) => { openPopups.Remove(cms); var h = AfterToolCloseup; if (h != null) h(this, new ToolDropdownEventArgs(pm)); };
            openPopups.Add(cms);
            cms.Show(screenLocation);
        }

        internal bool IsOpen(PopupMenuTool pm) { return openPopups.Count > 0; }
        internal void ClosePopups() { foreach (var p in openPopups.ToArray()) p.Close(); }

        /// <summary>Lets the user show and hide the toolbars.</summary>
        public void Customize()
        {
            // Offers only a checked list that shows or hides toolbars, leaving out the main menu
            // bar and toolbars hidden from the toolbar list. This is far less than the suite's
            // customize dialog.
            using (var f = new Form { Text = "Customize", Size = new Size(260, 300), StartPosition = FormStartPosition.CenterParent, FormBorderStyle = FormBorderStyle.SizableToolWindow, ShowInTaskbar = false })
            {
                var list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };
                var tbs = toolbars.List.Where(t => t.ShowInToolbarList && !t.IsMainMenuBar).ToList();
                foreach (var t in tbs) list.Items.Add(t.Text ?? t.Key, t.Visible);
                list.ItemCheck += (s, e) => tbs[e.Index].Visible = e.NewValue == CheckState.Checked;
                f.Controls.Add(list);
                f.ShowDialog(container == null ? null : container.FindForm());
            }
        }

        // ---- saved layout (toolbar visibility and place, state of state buttons, LockToolbars) ----

        public void SaveAsBinary(string fileName, bool saveUserCustomizations)
        {
            using (var s = File.Create(fileName)) SaveAsBinary(s, saveUserCustomizations);
        }

        /// <summary>
        /// The saveUserCustomizations argument is ignored here, and the stream uses a format of its
        /// own. In the suite, that argument chooses whether the user's customizations go into the
        /// saved layout.
        /// </summary>
        public void SaveAsBinary(Stream stream, bool saveUserCustomizations)
        {
            var w = new BinaryWriter(stream);
            w.Write("ToolbarsLayout1");
            w.Write(toolbars.Count);
            foreach (UltraToolbar t in toolbars)
            {
                w.Write(t.Key); w.Write(t.Visible); w.Write((int)t.DockedPosition); w.Write(t.DockedRow); w.Write(t.DockedColumn);
            }
            var states = tools.List.OfType<StateButtonTool>().ToList();
            w.Write(states.Count);
            foreach (var s in states) { w.Write(s.Key); w.Write(s.Checked); }
            w.Write(LockToolbars);
            w.Flush();
        }

        public void LoadFromBinary(string fileName) { using (var s = File.OpenRead(fileName)) LoadFromBinary(s); }

        public void LoadFromBinary(Stream stream)
        {
            var r = new BinaryReader(stream);
            if (r.ReadString() != "ToolbarsLayout1") throw new InvalidDataException("Not a toolbars layout.");
            int n = r.ReadInt32();
            updateLevel++;
            try
            {
                for (int i = 0; i < n; i++)
                {
                    string key = r.ReadString(); bool vis = r.ReadBoolean(); var pos = (DockedPosition)r.ReadInt32(); int row = r.ReadInt32(), col = r.ReadInt32();
                    if (!toolbars.Exists(key)) continue;
                    var t = toolbars[key];
                    t.Visible = vis; t.DockedPosition = pos; t.DockedRow = row; t.DockedColumn = col;
                }
                int m = r.ReadInt32();
                for (int i = 0; i < m; i++)
                {
                    string key = r.ReadString(); bool c = r.ReadBoolean();
                    var s = tools.Find(key) as StateButtonTool;
                    if (s != null) s.Checked = c;
                }
                // A layout saved before the lock state was kept ends here.
                if (stream.Position < stream.Length) LockToolbars = r.ReadBoolean();
            }
            finally { updateLevel--; }
            if (built) Build();
        }

        // ---- building the menus and tool strips ----

        private void Build()
        {
            rebuildPending = false;
            if (container == null || initLevel > 0) return;
            built = true;
            foreach (var list in items.Values.ToList()) foreach (var it in list.ToList()) it.Dispose();
            items.Clear();
            foreach (UltraToolbar tb in toolbars)
            {
                if (tb.Strip != null) { if (tb.Strip.Parent != null) tb.Strip.Parent.Controls.Remove(tb.Strip); tb.Strip.Dispose(); tb.Strip = null; }
            }
            foreach (UltraToolbar tb in toolbars)
            {
                ToolStrip strip = tb.IsMainMenuBar ? new MenuStrip() : new ToolStrip();
                strip.Tag = tb;
                strip.Text = tb.Text;
                strip.Dock = DockStyle.None;
                strip.AutoSize = true;
                strip.GripStyle = tb.IsMainMenuBar || tb.Settings.GrabHandleStyle == GrabHandleStyle.None || tb.Settings.GrabHandleStyle == GrabHandleStyle.NoGlyph ? ToolStripGripStyle.Hidden : ToolStripGripStyle.Visible;
                tb.Strip = strip;
                if (tb.IsMainMenuBar) FillMenu(strip.Items, tb.Tools);
                else FillStrip(strip, tb.Tools);
                strip.Visible = tb.Visible;
                var area = AreaFor(tb.DockedPosition);
                if (tb.DockedPosition == DockedPosition.Left || tb.DockedPosition == DockedPosition.Right) strip.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow;
                area.Controls.Add(strip);
                var form = container as Form;
                if (tb.IsMainMenuBar && form != null) form.MainMenuStrip = (MenuStrip)strip;
            }
            LayoutAreas();
        }

        internal void LayoutAreas()
        {
            foreach (var a in areas.Concat(ownAreas)) a.PerformLayout();
        }

        private UltraToolbarsDockArea AreaFor(DockedPosition pos)
        {
            // A floating toolbar is docked at the top here, and FloatingLocation and FloatingSize
            // are never used. The suite shows such a toolbar in a floating window of its own.
            if (pos == DockedPosition.Floating) pos = DockedPosition.Top;
            var a = areas.FirstOrDefault(x => x.DockedPosition == pos && !x.IsDisposed) ?? ownAreas.FirstOrDefault(x => x.DockedPosition == pos && !x.IsDisposed);
            if (a != null) return a;
            a = new UltraToolbarsDockArea { DockedPosition = pos };
            ownAreas.Add(a);
            container.Controls.Add(a);
            if (pos == DockedPosition.Top) a.SendToBack();
            return a;
        }

        private bool FireBeforeDropdown(ToolBase tool)
        {
            var h = BeforeToolDropdown;
            if (h == null) return true;
            var e = new BeforeToolDropdownEventArgs(tool);
            // A handler that changes the tools (046 refills its toolbar list) rebuilds no menu while
            // one is open: it changes popups, and a popup is filled from its tools as it opens.
            bool pending = rebuildPending;
            updateLevel++;
            try { h(this, e); } finally { updateLevel--; rebuildPending = pending; }
            return !e.Cancel;
        }

        private void Register(ToolBase tool, ToolStripItem item)
        {
            List<ToolStripItem> l;
            if (!items.TryGetValue(tool.Key, out l)) items[tool.Key] = l = new List<ToolStripItem>();
            l.Add(item);
            item.Disposed += (s, e) => l.Remove(item);
        }

        /// <summary>Shows the current shared properties of a key on every item made for it.</summary>
        internal void RefreshKey(string key)
        {
            List<ToolStripItem> l;
            if (key == null || !items.TryGetValue(key, out l)) return;
            foreach (var it in l.ToArray()) Apply((ToolBase)it.Tag, it);
        }

        private void Apply(ToolBase tool, ToolStripItem item)
        {
            var sp = tool.SharedProps;
            bool inMenu = item.Owner is ToolStripDropDown || item.Owner is MenuStrip;
            item.Text = tool.CaptionResolved;
            item.Enabled = sp.Enabled;
            item.Visible = tool.VisibleResolved;
            item.ToolTipText = sp.ToolTipText;
            var img = sp.Image;
            var ds = tool.InstanceProps.DisplayStyle != ToolDisplayStyle.Default ? tool.InstanceProps.DisplayStyle : sp.DisplayStyle;
            if (ds == ToolDisplayStyle.TextOnlyAlways) img = null;
            item.Image = img;
            if (!inMenu) item.DisplayStyle = img == null ? ToolStripItemDisplayStyle.Text : ds == ToolDisplayStyle.ImageAndText ? ToolStripItemDisplayStyle.ImageAndText : ToolStripItemDisplayStyle.Image;
            var mi = item as ToolStripMenuItem;
            if (mi != null && sp.Shortcut != Shortcut.None) { try { mi.ShortcutKeys = (Keys)sp.Shortcut; } catch (Exception) { } }
            var st = tool as StateButtonTool;
            if (st != null)
            {
                if (mi != null) mi.Checked = st.Checked;
                var b = item as ToolStripButton;
                if (b != null) b.Checked = st.Checked;
            }
            if (string.IsNullOrEmpty(item.Text) && img == null && !inMenu) item.Text = tool.Key;
        }

        private void FillMenu(ToolStripItemCollection into, PopupMenuTool popup) { into.Clear(); FillMenu(into, popup.Tools); }

        private void FillMenu(ToolStripItemCollection into, ToolsCollection list)
        {
            foreach (ToolBase t in list)
            {
                if (t.InstanceProps.IsFirstInGroup && into.Count > 0) into.Add(new ToolStripSeparator());
                if (t is MdiWindowListTool) { AddMdiList(into, t); continue; }
                var mi = new ToolStripMenuItem { Tag = t };
                var pm = t as PopupMenuTool;
                if (pm != null)
                {
                    mi.DropDownItems.Add(new ToolStripMenuItem("..."));
                    mi.DropDownOpening += (s, e) => { if (FireBeforeDropdown(pm)) { mi.DropDownItems.Clear(); FillMenu(mi.DropDownItems, pm.Tools); } else mi.DropDownItems.Clear(); };
                    mi.DropDownClosed += (s, e) => { var h = AfterToolCloseup; if (h != null) h(this, new ToolDropdownEventArgs(pm)); };
                }
                else mi.Click += (s, e) => Click(t);
                into.Add(mi);
                Register(t, mi);
                Apply(t, mi);
            }
        }

        /// <summary>Puts the MDI child list in the menu the tool sits in.</summary>
        private void AddMdiList(ToolStripItemCollection into, ToolBase t)
        {
            var form = container as Form;
            if (form == null || !form.IsMdiContainer) return;
            var children = form.MdiChildren;
            if (children.Length > 0 && into.Count > 0 && !(into[into.Count - 1] is ToolStripSeparator)) into.Add(new ToolStripSeparator());
            int i = 1;
            foreach (var child in children)
            {
                var c = child;
                var mi = new ToolStripMenuItem((i <= 9 ? "&" + i + " " : "") + c.Text) { Checked = c == form.ActiveMdiChild, Enabled = t.SharedProps.Enabled };
                mi.Click += (s, e) => c.Activate();
                into.Add(mi);
                i++;
            }
        }

        private void FillStrip(ToolStrip strip, ToolsCollection list)
        {
            foreach (ToolBase t in list)
            {
                if (t.InstanceProps.IsFirstInGroup && strip.Items.Count > 0) strip.Items.Add(new ToolStripSeparator());
                ToolStripItem item;
                var pm = t as PopupMenuTool;
                if (pm != null)
                {
                    ToolStripDropDownItem dd = pm.DropDownArrowStyle == DropDownArrowStyle.Segmented ? (ToolStripDropDownItem)new ToolStripSplitButton() : new ToolStripDropDownButton();
                    dd.DropDownItems.Add(new ToolStripMenuItem("..."));
                    dd.DropDownOpening += (s, e) => { dd.DropDownItems.Clear(); if (FireBeforeDropdown(pm)) FillMenu(dd.DropDownItems, pm.Tools); };
                    var split = dd as ToolStripSplitButton;
                    if (split != null) split.ButtonClick += (s, e) => Click(t);
                    if (pm.DropDownArrowStyle == DropDownArrowStyle.None && dd is ToolStripDropDownButton) ((ToolStripDropDownButton)dd).ShowDropDownArrow = false;
                    item = dd;
                }
                else
                {
                    var b = new ToolStripButton();
                    b.Click += (s, e) => Click(t);
                    item = b;
                }
                item.Tag = t;
                strip.Items.Add(item);
                Register(t, item);
                Apply(t, item);
            }
        }

        /// <summary>A click on a tool: a state button toggles first, then ToolClick is raised.</summary>
        private void Click(ToolBase t)
        {
            if (!t.SharedProps.Enabled) return;
            var st = t as StateButtonTool;
            if (st != null) st.Checked = !st.Checked;
            OnToolClick(new ToolClickEventArgs(t));
        }

        /// <summary>Clicks the tool of the key, as the user would.</summary>
        internal void PerformClick(string key)
        {
            var t = tools.Find(key);
            if (t != null) Click(t);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (container != null) container.HandleCreated -= OnContainerHandleCreated;
                foreach (var a in ownAreas) a.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
