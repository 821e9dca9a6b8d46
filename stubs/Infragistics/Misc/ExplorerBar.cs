// Stand-in for the suite's explorer bar (Infragistics.Win.UltraWinExplorerBar): groups of items
// (image and text) stacked in a scrolling panel; a click on an item checks it and raises ItemClick.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinExplorerBar
{
    public enum UltraExplorerBarViewStyle { Default = 0, Standard = 1, XP = 2, Office2003 = 3, VisualStudio2005 = 4, Office2007 = 5 }
    public enum GroupStyle { Default = 0, Standard = 1, Office2003 = 2, ControlContainer = 3, LargeImagesWithText = 4, SmallImagesWithText = 5 }
    public enum UltraExplorerBarStyle { Default = 0, ExplorerBar = 1, Listbar = 2, Toolbox = 3, OutlookNavigationPane = 4 }

    public class ItemEventArgs : EventArgs
    {
        internal ItemEventArgs(UltraExplorerBarItem item) { Item = item; }
        public UltraExplorerBarItem Item { get; private set; }
    }

    public class GroupEventArgs : EventArgs
    {
        internal GroupEventArgs(UltraExplorerBarGroup group) { Group = group; }
        public UltraExplorerBarGroup Group { get; private set; }
    }

    public delegate void ItemClickEventHandler(object sender, ItemEventArgs e);
    public delegate void GroupEventHandler(object sender, GroupEventArgs e);

    public class ExplorerBarAppearances
    {
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        private Appearance appearance;
        internal Image Image { get { return appearance == null ? null : appearance.Image as Image; } }
    }

    /// <summary>Settings of an item or of a group's items.</summary>
    public class ItemSettings
    {
        public ExplorerBarAppearances AppearancesSmall { get; } = new ExplorerBarAppearances();
        public ExplorerBarAppearances AppearancesLarge { get; } = new ExplorerBarAppearances();
        public DefaultableBoolean AllowEdit { get; set; }
        public DefaultableBoolean ShowToolTips { get; set; }
    }

    /// <summary>Settings of the bar's groups.</summary>
    public class GroupSettings
    {
        /// <summary>
        /// These flags, like AllowEdit and ShowToolTips in ItemSettings, are only stored. No
        /// dragging, dropping, in-place editing, hiding or tooltips follow from them in this stub,
        /// while the library's control acts on them.
        /// </summary>
        public DefaultableBoolean AllowDrag { get; set; }
        public DefaultableBoolean AllowEdit { get; set; }
        public DefaultableBoolean AllowItemDrop { get; set; }
        public DefaultableBoolean AllowItemUncheck { get; set; }
        public DefaultableBoolean NavigationAllowHide { get; set; }
        public DefaultableBoolean ShowToolTips { get; set; }
        public GroupStyle Style { get; set; }
    }

    public class UltraExplorerBarItem
    {
        internal UltraExplorerBarGroup Group;
        private bool isChecked;
        private string text;
        internal Button View;
        public UltraExplorerBarItem() { }
        public UltraExplorerBarItem(string key) { Key = key; }
        public string Key { get; set; }
        public string Text { get { return text; } set { text = value; if (Group != null && Group.Bar != null) Group.Bar.Rebuild(); } }
        public object Tag { get; set; }
        /// <summary>
        /// ToolTipText is kept but no tooltip is ever shown for the item's button, unlike the
        /// library's control.
        /// </summary>
        public string ToolTipText { get; set; }
        public bool Visible { get; set; } = true;
        public bool Enabled { get; set; } = true;
        public ItemSettings Settings { get; } = new ItemSettings();
        public bool Checked
        {
            get { return isChecked; }
            set
            {
                isChecked = value;
                if (value && Group != null && Group.Bar != null) foreach (var it in Group.Bar.AllItems()) if (it != this) it.isChecked = false;
                if (Group != null && Group.Bar != null) Group.Bar.Repaint();
            }
        }
        public override string ToString() { return Text ?? Key; }
    }

    public class ItemsCollection : IEnumerable
    {
        private readonly List<UltraExplorerBarItem> list = new List<UltraExplorerBarItem>();
        private readonly UltraExplorerBarGroup group;
        internal ItemsCollection(UltraExplorerBarGroup group) { this.group = group; }
        public int Count { get { return list.Count; } }
        public UltraExplorerBarItem this[int index] { get { return list[index]; } }
        public UltraExplorerBarItem this[string key] { get { return list.FirstOrDefault(i => string.Equals(i.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public bool Exists(string key) { return this[key] != null; }
        public UltraExplorerBarItem Add(string key, string text) { var i = new UltraExplorerBarItem(key) { Text = text }; Add(i); return i; }
        public void Add(UltraExplorerBarItem item) { item.Group = group; list.Add(item); if (group.Bar != null) group.Bar.Rebuild(); }
        public void AddRange(UltraExplorerBarItem[] items) { foreach (var i in items) { i.Group = group; list.Add(i); } if (group.Bar != null) group.Bar.Rebuild(); }
        public void Clear() { list.Clear(); if (group.Bar != null) group.Bar.Rebuild(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        internal List<UltraExplorerBarItem> List { get { return list; } }
    }

    public class UltraExplorerBarGroup
    {
        internal UltraExplorerBar Bar;
        private readonly ItemsCollection items;
        private bool expanded = true;
        public UltraExplorerBarGroup() { items = new ItemsCollection(this); }
        public UltraExplorerBarGroup(string key) : this() { Key = key; }
        public string Key { get; set; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public bool Expanded { get { return expanded; } set { expanded = value; if (Bar != null) Bar.Rebuild(); } }
        public ItemsCollection Items { get { return items; } }
        public ItemSettings ItemSettings { get; } = new ItemSettings();
        public GroupSettings Settings { get; } = new GroupSettings();
        public override string ToString() { return Text ?? Key; }
    }

    public class GroupsCollection : IEnumerable
    {
        private readonly List<UltraExplorerBarGroup> list = new List<UltraExplorerBarGroup>();
        private readonly UltraExplorerBar bar;
        internal GroupsCollection(UltraExplorerBar bar) { this.bar = bar; }
        public int Count { get { return list.Count; } }
        public UltraExplorerBarGroup this[int index] { get { return list[index]; } }
        public UltraExplorerBarGroup this[string key] { get { return list.FirstOrDefault(g => string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public UltraExplorerBarGroup Add(string key, string text) { var g = new UltraExplorerBarGroup(key) { Text = text }; Add(g); return g; }
        public void Add(UltraExplorerBarGroup g) { g.Bar = bar; list.Add(g); bar.Rebuild(); }
        public void AddRange(UltraExplorerBarGroup[] groups) { foreach (var g in groups) { g.Bar = bar; list.Add(g); } bar.Rebuild(); }
        public void Clear() { list.Clear(); bar.Rebuild(); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        internal List<UltraExplorerBarGroup> List { get { return list; } }
    }

    /// <summary>Groups of clickable items stacked in a scrolling panel.</summary>
    public class UltraExplorerBar : Panel, ISupportInitialize
    {
        private readonly GroupsCollection groups;
        private int initLevel;

        public UltraExplorerBar() { groups = new GroupsCollection(this); AutoScroll = true; BackColor = SystemColors.Window; }

        public GroupsCollection Groups { get { return groups; } }
        public GroupSettings GroupSettings { get; } = new GroupSettings();
        public ItemSettings ItemSettings { get; } = new ItemSettings();
        /// <summary>
        /// ViewStyle and Style are only stored here, and Rebuild always draws the same bold header
        /// labels and flat buttons. The library's explorer bar changes its look and layout by these
        /// values, for example to a listbar or an Outlook navigation pane.
        /// </summary>
        public UltraExplorerBarViewStyle ViewStyle { get; set; }
        public UltraExplorerBarStyle Style { get; set; }
        public bool NavigationAllowGroupReorder { get; set; }
        public bool ShowDefaultContextMenu { get; set; }
        /// <summary>
        /// ImageListSmall is stored but never read, and item images come only from the small
        /// appearance images. The library's control can draw item images taken from its image
        /// lists.
        /// </summary>
        public ImageList ImageListSmall { get; set; }

        public event ItemClickEventHandler ItemClick;
        public event GroupEventHandler GroupClick;

        internal IEnumerable<UltraExplorerBarItem> AllItems() { return groups.List.SelectMany(g => g.Items.List); }

        public void BeginInit() { initLevel++; }
        public void EndInit() { if (initLevel > 0) initLevel--; Rebuild(); }

        internal void Repaint()
        {
            foreach (var it in AllItems()) if (it.View != null) it.View.BackColor = it.Checked ? SystemColors.GradientInactiveCaption : BackColor;
        }

        /// <summary>Lays out a header per group and a button per item, top to bottom.</summary>
        internal void Rebuild()
        {
            if (initLevel > 0) return;
            SuspendLayout();
            Controls.Clear();
            var stack = new List<Control>();
            foreach (var g in groups.List.Where(x => x.Visible))
            {
                var grp = g;
                var header = new Label { Text = g.Text ?? g.Key, Dock = DockStyle.Top, Height = Font.Height + 10, TextAlign = ContentAlignment.MiddleLeft, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText, Font = new Font(Font, FontStyle.Bold) };
                header.Click += (s, e) => { grp.Expanded = !grp.Expanded; var h = GroupClick; if (h != null) h(this, new GroupEventArgs(grp)); };
                stack.Add(header);
                if (!g.Expanded) continue;
                foreach (var it in g.Items.List.Where(x => x.Visible))
                {
                    var item = it;
                    var img = it.Settings.AppearancesSmall.Image ?? g.ItemSettings.AppearancesSmall.Image;
                    var b = new Button { Text = it.Text ?? it.Key, Dock = DockStyle.Top, Height = Math.Max(Font.Height + 10, 22), FlatStyle = FlatStyle.Flat, TextAlign = ContentAlignment.MiddleLeft, Image = img, ImageAlign = ContentAlignment.MiddleLeft, TextImageRelation = TextImageRelation.ImageBeforeText, Enabled = it.Enabled };
                    b.FlatAppearance.BorderSize = 0;
                    b.Click += (s, e) => { item.Checked = true; var h = ItemClick; if (h != null) h(this, new ItemEventArgs(item)); };
                    it.View = b;
                    stack.Add(b);
                }
            }
            for (int i = stack.Count - 1; i >= 0; i--) Controls.Add(stack[i]);
            Repaint();
            ResumeLayout();
        }
    }
}
