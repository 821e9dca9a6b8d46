// Stand-in for the suite's tabbed MDI manager (Infragistics.Win.UltraWinTabbedMdi): shows the MDI
// children of a form as tabs above the MDI area (children maximized), raises TabSelected and
// TabClosing, and tiles the children when a tab is moved to a new group.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinTabs;

namespace Infragistics.Win.UltraWinTabbedMdi
{
    public enum ViewStyle { Default = 0, Standard = 1, Office2003 = 2, VisualStudio2005 = 3, Office2007 = 4 }

    /// <summary>The tabbed MDI manager's localisable texts; parts replace them through the customizer.</summary>
    public static class Resources
    {
        private static readonly Infragistics.Shared.ResourceCustomizer customizer = new Infragistics.Shared.ResourceCustomizer();
        public static Infragistics.Shared.ResourceCustomizer Customizer { get { return customizer; } }
    }

    public enum MdiTabGroupPosition { First = 0, Last = 1, Next = 2, Previous = 3 }

    /// <summary>The tab of one MDI child form.</summary>
    public class MdiTab
    {
        internal MdiTab(Form form) { Form = form; }
        public Form Form { get; private set; }
        public string Text { get { return Form.Text; } }
        public object Tag { get; set; }
        public string Key { get { return Form.Name; } }
        public void Activate() { Form.Activate(); }
        public void Close() { Form.Close(); }
    }

    public class MdiTabEventArgs : EventArgs
    {
        internal MdiTabEventArgs(MdiTab tab) { Tab = tab; }
        public MdiTab Tab { get; private set; }
    }

    public class CancelableMdiTabEventArgs : CancelEventArgs
    {
        internal CancelableMdiTabEventArgs(MdiTab tab) { Tab = tab; }
        public MdiTab Tab { get; private set; }
    }

    public delegate void MdiTabEventHandler(object sender, MdiTabEventArgs e);
    public delegate void CancelableMdiTabEventHandler(object sender, CancelableMdiTabEventArgs e);

    /// <summary>Settings of the tabs; the appearances' images (keys of the manager's image list) are shown.</summary>
    public class MdiTabSettings
    {
        public DefaultableBoolean DisplayFormIcon { get; set; }
        public DefaultableBoolean AllowClose { get; set; }
        public Appearance TabAppearance { get; set; }
        public Appearance ActiveTabAppearance { get; set; }
        public Appearance SelectedTabAppearance { get; set; }
        public Appearance HotTrackTabAppearance { get; set; }
    }

    public class UltraTabbedMdiManager : Component, ISupportInitialize
    {
        private Form parent;
        private bool enabled = true;
        private readonly TabStrip strip = new TabStrip { Dock = DockStyle.Top };
        private readonly Dictionary<Form, MdiTab> tabs = new Dictionary<Form, MdiTab>();
        private readonly List<Form> order = new List<Form>();
        private bool grouped;
        private Orientation groupOrientation;

        public UltraTabbedMdiManager()
        {
            strip.Height = strip.Thickness;
            strip.Captions = () => order.Select(f => f.Text).ToList();
            strip.ActiveIndex = () => parent == null ? -1 : order.IndexOf(parent.ActiveMdiChild);
            strip.ImageOf = i => TabImage(i);
            strip.TabClicked = (i, e) =>
            {
                if (i >= order.Count) return;
                var f = order[i];
                if (e.Button == MouseButtons.Middle) CloseTab(f);
                else f.Activate();
            };
        }

        public UltraTabbedMdiManager(IContainer container) : this() { if (container != null) container.Add(this); }

        public MdiTabSettings TabSettings { get; } = new MdiTabSettings();
        public ImageList ImageList { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public ViewStyle ViewStyle { get; set; }

        public Form MdiParent
        {
            get { return parent; }
            set
            {
                if (parent != null) { parent.MdiChildActivate -= OnChildActivate; parent.Controls.Remove(strip); }
                parent = value;
                if (parent != null) { parent.MdiChildActivate += OnChildActivate; parent.Load += (s, e) => { Attach(); Sync(); }; Attach(); }
            }
        }

        /// <summary>When off, the children are ordinary MDI windows and no tabs are shown.</summary>
        public bool Enabled
        {
            get { return enabled; }
            set { enabled = value; Attach(); Sync(); }
        }

        public MdiTab ActiveTab
        {
            get { var f = parent == null ? null : parent.ActiveMdiChild; return f == null ? null : TabOf(f); }
        }

        public IEnumerable TabFromForm(Form form) { return new[] { TabOf(form) }; }

        public event MdiTabEventHandler TabSelected;
        public event MdiTabEventHandler TabActivated;
        public event CancelableMdiTabEventHandler TabClosing;
        public event MdiTabEventHandler TabClosed;
        public event MdiTabEventHandler InitializeTab;

        public void BeginInit() { }
        public void EndInit() { Attach(); }

        /// <summary>Shows the tab's form beside the others (the MDI area is tiled).</summary>
        public void MoveToNewGroup(MdiTab tab, MdiTabGroupPosition position, Orientation orientation)
        {
            if (parent == null) return;
            grouped = true;
            groupOrientation = orientation;
            Sync();
        }

        private MdiClient client;

        private void Attach()
        {
            if (parent == null) return;
            // Children shown in the MDI area get their tab as they come (not every platform
            // raises MdiChildActivate for them).
            var c = parent.Controls.OfType<MdiClient>().FirstOrDefault();
            if (c != null && c != client)
            {
                client = c;
                c.ControlAdded += (s, e) => { var f = e.Control as Form; if (f != null) { TabOf(f); if (parent.IsHandleCreated) parent.BeginInvoke((Action)Sync); } };
            }
            if (enabled && !parent.Controls.Contains(strip)) { parent.Controls.Add(strip); strip.BringToFront(); }
            strip.Visible = enabled && order.Count > 0;
        }

        private MdiTab TabOf(Form f)
        {
            MdiTab t;
            if (!tabs.TryGetValue(f, out t))
            {
                t = new MdiTab(f);
                tabs[f] = t;
                order.Add(f);
                f.FormClosing += OnChildClosing;
                f.FormClosed += OnChildClosed;
                f.TextChanged += (s, e) => strip.Invalidate();
                f.Activated += (s, e) => { if (parent.ActiveMdiChild == f) OnChildActivate(parent, EventArgs.Empty); };
                f.VisibleChanged += (s, e) => { Attach(); strip.Invalidate(); };
                var h = InitializeTab;
                if (h != null) h(this, new MdiTabEventArgs(t));
            }
            return t;
        }

        private Image TabImage(int i)
        {
            if (i >= order.Count || ImageList == null) return null;
            var a = order[i] == parent.ActiveMdiChild ? (TabSettings.ActiveTabAppearance ?? TabSettings.TabAppearance) : TabSettings.TabAppearance;
            return a == null ? null : Util.ResolveImage(a.Image, ImageList);
        }

        private Form lastActive;
        private bool inActivate, inSync;

        private void OnChildActivate(object sender, EventArgs e)
        {
            var f = parent.ActiveMdiChild;
            if (inActivate || f == lastActive) { strip.Invalidate(); return; }
            inActivate = true;
            try { Activated(f); } finally { inActivate = false; }
        }

        private void Activated(Form f)
        {
            lastActive = f;
            if (f != null)
            {
                var t = TabOf(f);
                Sync();
                var h = TabSelected;
                if (h != null) h(this, new MdiTabEventArgs(t));
                var h2 = TabActivated;
                if (h2 != null) h2(this, new MdiTabEventArgs(t));
            }
            strip.Invalidate();
        }

        private bool closingByTab;

        private void CloseTab(Form f)
        {
            closingByTab = true;
            try { f.Close(); } finally { closingByTab = false; }
        }

        private void OnChildClosing(object sender, FormClosingEventArgs e)
        {
            var f = (Form)sender;
            MdiTab t;
            if (!enabled || !tabs.TryGetValue(f, out t)) return;
            var h = TabClosing;
            if (h == null) return;
            var ce = new CancelableMdiTabEventArgs(t);
            h(this, ce);
            if (ce.Cancel) e.Cancel = true;
        }

        private void OnChildClosed(object sender, FormClosedEventArgs e)
        {
            var f = (Form)sender;
            MdiTab t;
            if (!tabs.TryGetValue(f, out t)) return;
            if (lastActive == f) lastActive = null;
            tabs.Remove(f);
            order.Remove(f);
            var h = TabClosed;
            if (h != null) h(this, new MdiTabEventArgs(t));
            if (order.Count < 2) grouped = false;
            Attach();
            strip.Invalidate();
        }

        /// <summary>Tabbed: the children fill the MDI area; grouped: they are tiled.</summary>
        private void Sync()
        {
            if (parent == null || inSync) return;
            inSync = true;
            try { SyncCore(); } finally { inSync = false; }
        }

        private void SyncCore()
        {
            foreach (var f in parent.MdiChildren) TabOf(f);
            Attach();
            if (!enabled) return;
            if (grouped) { foreach (var f in order) if (f.WindowState == FormWindowState.Maximized) f.WindowState = FormWindowState.Normal; parent.LayoutMdi(groupOrientation == Orientation.Horizontal ? MdiLayout.TileHorizontal : MdiLayout.TileVertical); }
            else { var a = parent.ActiveMdiChild; if (a != null && a.WindowState != FormWindowState.Maximized) a.WindowState = FormWindowState.Maximized; }
            strip.Invalidate();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && parent != null) parent.MdiChildActivate -= OnChildActivate;
            base.Dispose(disposing);
        }
    }
}
