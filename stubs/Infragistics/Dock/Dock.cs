// Stand-in for the suite's dock manager (Infragistics.Win.UltraWinDock): panes that dock the parts'
// controls at an edge of the form with a caption bar (close button) and a splitter; the designer's
// docking-area and window controls are laid out from the panes' docked locations and sizes.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinDock
{
    /// <summary>
    /// Stub of the dock manager: EndInit docks each pane's control at its area's edge with a
    /// caption bar and a splitter. The caption's close button raises BeforePaneButtonClick and,
    /// unless cancelled, hides the pane. The binary layout keeps only sizes and closed states.
    /// </summary>
    public enum DockedLocation { Docked = 0, DockedLeft = 1, DockedRight = 2, DockedTop = 3, DockedBottom = 4, Floating = 5 }
    public enum ChildPaneStyle { Default = 0, HorizontalSplit = 1, VerticalSplit = 2, TabGroup = 3, SlidingGroup = 4 }
    public enum WindowStyle { Default = 0, Standard = 1, VisualStudio2005 = 2, Office2007 = 3 }
    public enum DragWindowStyle { Default = 0, Outline = 1, OutlineWithIndicators = 2, LayeredWindow = 3, LayeredWindowWithIndicators = 4 }
    public enum CaptionStyle { Default = 0, Standard = 1, VisualStudio2005 = 2 }
    /// <summary>The buttons of a pane caption (the parts pass 3 for Close).</summary>
    public enum PaneButton { Menu = 0, Pin = 1, Maximize = 2, Close = 3 }

    public class CancelablePaneButtonEventArgs : CancelEventArgs
    {
        internal CancelablePaneButtonEventArgs(DockableControlPane pane, PaneButton button) { Pane = pane; Button = button; }
        public DockableControlPane Pane { get; private set; }
        public PaneButton Button { get; private set; }
    }

    public delegate void CancelablePaneButtonEventHandler(object sender, CancelablePaneButtonEventArgs e);

    public abstract class DockablePaneBase
    {
        public Guid Id { get; protected set; }
        public string Key { get; set; }
        public string Text { get; set; }
        public Size Size { get; set; }
        public bool Closed { get; set; }
        public DockAreaPane DockAreaPane { get; internal set; }
    }

    /// <summary>A pane that holds one of the part's controls.</summary>
    public class DockableControlPane : DockablePaneBase
    {
        public DockableControlPane() { Id = Guid.NewGuid(); }
        public DockableControlPane(Guid id, Guid floatingParentId, int floatingIndex, Guid dockedParentId, int dockedIndex) { Id = id; }
        public Control Control { get; set; }
        public Rectangle OriginalControlBounds { get; set; }
    }

    public class DockablePanesCollection : IEnumerable
    {
        private readonly List<DockablePaneBase> list = new List<DockablePaneBase>();
        private readonly DockAreaPane owner;
        internal DockablePanesCollection(DockAreaPane owner) { this.owner = owner; }
        public int Count { get { return list.Count; } }
        public DockablePaneBase this[int index] { get { return list[index]; } }
        public void Add(DockablePaneBase pane) { pane.DockAreaPane = owner; list.Add(pane); }
        public void AddRange(DockablePaneBase[] panes) { foreach (var p in panes) Add(p); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        internal List<DockablePaneBase> List { get { return list; } }
    }

    /// <summary>An area at an edge of the form (or floating) that holds panes.</summary>
    public class DockAreaPane : DockablePaneBase
    {
        private readonly DockablePanesCollection panes;
        public DockAreaPane(DockedLocation location) : this(location, Guid.NewGuid()) { }
        public DockAreaPane(DockedLocation location, Guid id) { DockedLocation = location; Id = id; panes = new DockablePanesCollection(this); }
        public DockedLocation DockedLocation { get; set; }
        public ChildPaneStyle ChildPaneStyle { get; set; }
        public Guid DockedBefore { get; set; }
        public Point FloatingLocation { get; set; }
        public DockablePanesCollection Panes { get { return panes; } }
    }

    public class DockAreasCollection : IEnumerable
    {
        private readonly List<DockAreaPane> list = new List<DockAreaPane>();
        public int Count { get { return list.Count; } }
        public DockAreaPane this[int index] { get { return list[index]; } }
        public void Add(DockAreaPane area) { list.Add(area); }
        public void AddRange(DockAreaPane[] areas) { list.AddRange(areas); }
        public IEnumerator GetEnumerator() { return list.GetEnumerator(); }
        internal List<DockAreaPane> List { get { return list; } }
    }

    /// <summary>Designer-created holder controls of the dock manager.</summary>
    public class WindowDockingArea : Panel { public UltraDockManager Owner { get; set; } }
    public class DockableWindow : Panel { public UltraDockManager Owner { get; set; } }
    public class UnpinnedTabArea : Control { public UltraDockManager Owner { get; set; } public UnpinnedTabArea() { Size = Size.Empty; } }
    public class AutoHideControl : Control { public UltraDockManager Owner { get; set; } public AutoHideControl() { Size = Size.Empty; Visible = false; } }

    /// <summary>Docks panes at the edges of the host form, each with a caption and a splitter.</summary>
    public class UltraDockManager : Component, ISupportInitialize
    {
        private readonly DockAreasCollection areas = new DockAreasCollection();
        private readonly List<Control> built = new List<Control>();
        private bool visible = true;
        private int initLevel;

        public UltraDockManager() { }
        public UltraDockManager(IContainer container) : this() { if (container != null) container.Add(this); }

        public DockAreasCollection DockAreas { get { return areas; } }
        public Control HostControl { get; set; }
        /// <summary>
        /// CaptionStyle, DragWindowStyle, WindowStyle, UnpinnedTabStyle and AnimationEnabled are
        /// stored but never read in this stub, unlike the suite, which draws and animates by them.
        /// </summary>
        public CaptionStyle CaptionStyle { get; set; }
        public DragWindowStyle DragWindowStyle { get; set; }
        public WindowStyle WindowStyle { get; set; }
        public Infragistics.Win.UltraWinTabs.TabStyle UnpinnedTabStyle { get; set; }
        public bool AnimationEnabled { get; set; }

        /// <summary>Shows or hides every docked pane.</summary>
        public bool Visible
        {
            get { return visible; }
            set { visible = value; foreach (var c in built) c.Visible = value && !IsClosed(c); }
        }

        public event CancelablePaneButtonEventHandler BeforePaneButtonClick;

        public void BeginInit() { initLevel++; }
        public void EndInit() { if (initLevel > 0) initLevel--; if (initLevel == 0) Build(); }

        private static bool IsClosed(Control c) { var p = c.Tag as DockableControlPane; return p != null && p.Closed; }

        /// <summary>Docks each pane's control: in the designer's window and docking area where they
        /// exist, else in a panel of its own, with a caption bar and a splitter.</summary>
        private void Build()
        {
            if (HostControl == null) return;
            foreach (var area in areas.List)
            {
                // Floating and plain Docked areas fall through to the left edge here, and
                // ChildPaneStyle is ignored, so each pane gets its own holder; the suite shows
                // floating areas in a window of their own and splits or tabs the panes of one
                // area.
                var dock = area.DockedLocation == DockedLocation.DockedRight ? DockStyle.Right : area.DockedLocation == DockedLocation.DockedTop ? DockStyle.Top : area.DockedLocation == DockedLocation.DockedBottom ? DockStyle.Bottom : DockStyle.Left;
                foreach (var pane in area.Panes.List.OfType<DockableControlPane>())
                {
                    if (pane.Control == null) continue;
                    var window = pane.Control.Parent as DockableWindow;
                    Control holder = window != null && window.Parent is WindowDockingArea ? window.Parent : window;
                    if (holder == null)
                    {
                        holder = new Panel();
                        HostControl.Controls.Add(holder);
                        holder.Controls.Add(pane.Control);
                    }
                    else if (holder.Parent == null) HostControl.Controls.Add(holder);
                    if (window != null) window.Dock = DockStyle.Fill;
                    pane.Control.Dock = DockStyle.Fill;
                    holder.Dock = dock;
                    var size = area.Size.IsEmpty ? pane.Size : area.Size;
                    if (dock == DockStyle.Left || dock == DockStyle.Right) holder.Width = Math.Max(60, size.Width);
                    else holder.Height = Math.Max(40, size.Height);
                    holder.Tag = pane;
                    AddCaption(holder, pane);
                    var splitter = new Splitter { Dock = dock, Tag = pane };
                    int idx = HostControl.Controls.GetChildIndex(holder);
                    HostControl.Controls.Add(splitter);
                    HostControl.Controls.SetChildIndex(splitter, idx);
                    built.Add(holder);
                    built.Add(splitter);
                }
            }
            foreach (Control c in HostControl.Controls)
                if (c is WindowDockingArea && !built.Contains(c)) c.Visible = false;
            Visible = visible;
        }

        private void AddCaption(Control holder, DockableControlPane pane)
        {
            var cap = new Panel { Dock = DockStyle.Top, Height = SystemFonts.DefaultFont.Height + 6, BackColor = SystemColors.ActiveCaption };
            var lbl = new Label { Text = pane.Text ?? pane.Key ?? "", Dock = DockStyle.Fill, ForeColor = SystemColors.ActiveCaptionText, TextAlign = ContentAlignment.MiddleLeft };
            // Only a close button is made here; the suite's captions can also show pin, maximize
            // and menu buttons.
            var close = new Button { Text = "x", Dock = DockStyle.Right, Width = cap.Height, FlatStyle = FlatStyle.Flat, ForeColor = SystemColors.ActiveCaptionText };
            close.FlatAppearance.BorderSize = 0;
            close.Click += (s, e) => PaneButtonClicked(pane, PaneButton.Close);
            cap.Controls.Add(lbl);
            cap.Controls.Add(close);
            var target = holder.Controls.OfType<DockableWindow>().FirstOrDefault() ?? holder;
            target.Controls.Add(cap);
            cap.SendToBack();
        }

        private void PaneButtonClicked(DockableControlPane pane, PaneButton button)
        {
            var e = new CancelablePaneButtonEventArgs(pane, button);
            var h = BeforePaneButtonClick;
            if (h != null) h(this, e);
            if (e.Cancel) return;
            if (button == PaneButton.Close)
            {
                pane.Closed = true;
                foreach (var c in built) if (c.Tag == pane) c.Visible = false;
            }
        }

        // ---- saved layout: the size and closed state of each pane ----

        public void SaveAsBinary(string fileName) { using (var s = File.Create(fileName)) SaveAsBinary(s); }
        /// <summary>
        /// Writes a format of the stub's own holding just each pane's id, size and closed state;
        /// the suite's saved layout also records where and how each pane is docked.
        /// </summary>
        public void SaveAsBinary(Stream stream)
        {
            var w = new BinaryWriter(stream);
            w.Write("DockLayout1");
            var holders = built.Where(c => !(c is Splitter)).ToList();
            w.Write(holders.Count);
            foreach (var h in holders)
            {
                var p = (DockableControlPane)h.Tag;
                w.Write(p.Id.ToString()); w.Write(h.Width); w.Write(h.Height); w.Write(p.Closed);
            }
            w.Flush();
        }

        public void LoadFromBinary(string fileName) { using (var s = File.OpenRead(fileName)) LoadFromBinary(s); }
        public void LoadFromBinary(Stream stream)
        {
            var r = new BinaryReader(stream);
            if (r.ReadString() != "DockLayout1") throw new InvalidDataException("Not a dock layout.");
            int n = r.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                string id = r.ReadString(); int w = r.ReadInt32(), h = r.ReadInt32(); bool closed = r.ReadBoolean();
                foreach (var c in built.Where(x => !(x is Splitter)))
                {
                    var p = (DockableControlPane)c.Tag;
                    if (p.Id.ToString() != id) continue;
                    if (c.Dock == DockStyle.Left || c.Dock == DockStyle.Right) c.Width = w; else c.Height = h;
                    p.Closed = closed;
                }
            }
            Visible = visible;
        }
    }
}
