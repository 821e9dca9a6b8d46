// Part of the CAM host stand-in: the main window. A menu (File: new, open, save; the add-ins'
// entries, commands and menus), the project manager's tab area where the add-ins put their
// windows, the output window, and a plain list of the document's objects; selecting rows selects
// the objects in the document's group.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public class MainForm : Form
    {
        private readonly HostApplication app;
        private readonly AddIns addIns;
        private readonly string startDocument;
        private readonly List<KeyValuePair<string, string>> actions;
        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly ListView list = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true, HideSelection = false };
        private readonly TextBox output = new TextBox { Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical };
        private readonly ToolStripMenuItem addInMenu = new ToolStripMenuItem("&Add-Ins");
        private readonly SplitContainer main = new SplitContainer { Dock = DockStyle.Fill };
        private readonly SplitContainer right = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
        private readonly Dictionary<HostPMTab, TabPage> pages = new Dictionary<HostPMTab, TabPage>();
        private bool listPending, filling;

        public MainForm(HostApplication app, string document, List<KeyValuePair<string, string>> actions)
        {
            this.app = app;
            this.actions = actions;
            startDocument = document;
            addIns = new AddIns(app);
            Text = "CAM host stand-in";
            Size = new Size(1100, 700);

            right.Panel1.Controls.Add(list);
            right.Panel2.Controls.Add(output);
            main.Panel1.Controls.Add(tabs);
            main.Panel2.Controls.Add(right);
            foreach (var c in new[] { "Key", "Type", "Name", "Details" })
                list.Columns.Add(c, c == "Details" ? 330 : 110);

            var menu = new MenuStrip();
            var file = new ToolStripMenuItem("&File");
            file.DropDownItems.Add("&New", null, (s, e) => Run(() => app.New(Type.Missing)));
            file.DropDownItems.Add("&Open...", null, (s, e) => OpenFile());
            file.DropDownItems.Add("&Save", null, (s, e) => Save(!app.HostDocument.IsSaveOk));
            file.DropDownItems.Add("Save &As...", null, (s, e) => Save(true));
            file.DropDownItems.Add("E&xit", null, (s, e) => Close());
            var edit = new ToolStripMenuItem("&Edit");
            edit.DropDownItems.Add("&Rebuild operations", null, (s, e) => Run(() => app.HostDocument.HostOperations.RebuildAllDirty()));
            edit.DropDownItems.Add("Re&fresh", null, (s, e) => Run(() => app.HostDocument.Refresh(Type.Missing, Type.Missing)));
            edit.DropDownItems.Add("&Delete grouped objects", null, (s, e) => Run(() => app.HostDocument.HostGroup.DeleteAll()));
            edit.DropDownItems.Add("&Simulate operations", null, (s, e) => Run(() => app.HostDocument.HostSimulation.Play()));
            addInMenu.DropDownOpening += (s, e) => FillAddInMenu();
            menu.Items.AddRange(new ToolStripItem[] { file, edit, addInMenu });
            Controls.Add(main);
            Controls.Add(menu);
            MainMenuStrip = menu;
            ToolBarView.Attach(this, app);

            app.HostOutputWindow.Written += text => Ui(() => output.AppendText(text + Environment.NewLine));
            app.HostProjectManager.HostPMTabs.TabAdded += tab => Ui(() => AddTab(tab));
            app.HostProjectManager.HostPMTabs.TabRemoved += tab => Ui(() => RemoveTab(tab));
            DocumentFile.Attach(app);
            app.AfterDocumentOpen += f => DocumentChanged();
            app.AfterNewDocumentOpen += DocumentChanged;
            list.SelectedIndexChanged += (s, e) => SelectInDocument();
            list.MouseClick += (s, e) => Pick(list.GetItemAt(e.X, e.Y)?.Tag);
            list.MouseDoubleClick += (s, e) => { if (list.GetItemAt(e.X, e.Y)?.Tag is ValvaFen.ITechnology tool) Run(() => ToolPage.Edit(app, tool)); };
            KeyPreview = true;
            KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape) Run(AbortPick); };
            Watch(app.HostDocument);
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            main.SplitterDistance = 420;
            right.SplitterDistance = 400;
            app.HWND = Handle.ToInt32();
            app.HostProjectManager.HostPMTabs.HWND = tabs.Handle.ToInt32();
        }

        // The start: the document, then the add-ins and calls of the command line in their order.
        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (startDocument != null)
                Run(() => app.Open(System.IO.Path.GetFullPath(startDocument), Type.Missing));
            foreach (var a in actions)
                Run(() =>
                {
                    if (a.Key == "--addin")
                        addIns.Load(a.Value);
                    else if (a.Key == "--create")
                        app.HostOutputWindow.Text("Created " + a.Value + ": " + addIns.Create(a.Value).GetType().FullName);
                    else if (a.Key == "--new")
                        app.HostOutputWindow.Text("Made " + addIns.New(a.Value).GetType().FullName);
                    else
                    {
                        string result = addIns.CallText(a.Value);
                        app.HostOutputWindow.Text(a.Value + (result == null ? "" : " = " + result));
                    }
                });
            ScheduleList();
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            Run(() => addIns.DisposeAll());
            Run(() => app.Quit());
            base.OnFormClosing(e);
        }

        // Runs a step of the host; what goes wrong is reported in the output window.
        private void Run(Action action)
        {
            try
            {
                action();
            }
            catch (Exception ex)
            {
                app.HostOutputWindow.Text("Error: " + ex.GetType().Name + ": " + ex.Message);
                Console.Error.WriteLine(ex);
            }
            ScheduleList();
        }

        private void Ui(Action action)
        {
            if (InvokeRequired)
                BeginInvoke(action);
            else
                action();
        }

        private void OpenFile()
        {
            using (var dialog = new OpenFileDialog { Filter = "Documents (*.xml)|*.xml|All files|*.*" })
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    Run(() => app.Open(dialog.FileName, Type.Missing));
        }

        private void Save(bool asNew)
        {
            if (!asNew)
            {
                Run(() => app.HostDocument.Save());
                return;
            }
            using (var dialog = new SaveFileDialog { Filter = "Documents (*.xml)|*.xml", FileName = app.HostDocument.Name + ".xml" })
                if (dialog.ShowDialog(this) == DialogResult.OK)
                    Run(() => app.HostDocument.SaveAs(dialog.FileName));
        }

        // Another document: the add-ins refresh, the list follows its changes.
        private void DocumentChanged()
        {
            Watch(app.HostDocument);
            Text = "CAM host stand-in - " + app.HostDocument.Name;
            addIns.Refresh();
            ScheduleList();
        }

        private void Watch(HostDocument d)
        {
            var g = d.HostGraphicsCollection;
            g.OnCreate += x => ScheduleList();
            g.OnModify += x => ScheduleList();
            g.OnDelete += x => ScheduleList();
            d.HostTools.OnCreate += x => ScheduleList();
            d.HostTools.OnModify += (name, code, x) => ScheduleList();
            HostPages.Watch(d, this);
            d.HostTools.OnDelete += x => ScheduleList();
            d.HostTools.OnReorder += ScheduleList;
            d.HostOperations.OnReorder += ScheduleList;
            d.HostGroup.OnChanged += ScheduleList;
            d.OnRefresh += (t, hint) => ScheduleList();
            d.HostVisualAttributes.Changed += ScheduleList;
            d.OnActiveSelectionSetChanged += () => Ui(() => ShowPrompt(d));
            // The list stands in for the document's graphics window.
            d.Windows = new HostWindows(list.Handle.ToInt32());
        }

        private void AddTab(HostPMTab tab)
        {
            var page = new TabPage(tab.Caption);
            var control = Control.FromHandle(new IntPtr(tab.HWND));
            if (control == null)
                page.Controls.Add(new Label { Dock = DockStyle.Fill, Text = "Window " + tab.HWND + " is not a window of this program." });
            else
            {
                if (control is Form form)
                {
                    form.TopLevel = false;
                    form.FormBorderStyle = FormBorderStyle.None;
                }
                control.Dock = DockStyle.Fill;
                page.Controls.Add(control);
                control.Show();
            }
            pages[tab] = page;
            tabs.TabPages.Add(page);
            tabs.SelectedTab = page;
        }

        private void RemoveTab(HostPMTab tab)
        {
            if (pages.TryGetValue(tab, out var page))
            {
                tabs.TabPages.Remove(page);
                pages.Remove(tab);
            }
        }

        // The add-ins' entries, the commands they registered and the menus they built.
        private void FillAddInMenu()
        {
            addInMenu.DropDownItems.Clear();
            foreach (var a in addIns.Loaded)
            {
                var item = new ToolStripMenuItem(a.GetType().FullName);
                item.DropDownItems.Add("Entry", null, (s, e) => Run(() => addIns.Connect(a)));
                item.DropDownItems.Add("Refresh", null, (s, e) => Run(() => AddIns.Call(a, "Refresh")));
                addInMenu.DropDownItems.Add(item);
            }
            foreach (var c in app.HostAddIn.Commands.ToList())
                addInMenu.DropDownItems.Add(CommandItem(c.Value, c.Key));
            foreach (HostMenu m in app.HostMenus)
                addInMenu.DropDownItems.Add(MenuItem(m));
        }

        private ToolStripMenuItem MenuItem(HostMenu menu)
        {
            var item = new ToolStripMenuItem(menu.Caption);
            foreach (HostMenuItem i in menu)
                item.DropDownItems.Add(i.HostSubMenu != null ? MenuItem(i.HostSubMenu) : CommandItem(i.Caption, i.CommandID));
            return item;
        }

        private ToolStripMenuItem CommandItem(string caption, int command)
        {
            app.HostAddIn.QueryState(command, out bool enabled, out bool isChecked);
            return new ToolStripMenuItem(caption, null, (s, e) => Run(() => app.RunCommand(command))) { Enabled = enabled, Checked = isChecked };
        }

        private void ScheduleList()
        {
            if (listPending || !IsHandleCreated)
                return;
            listPending = true;
            BeginInvoke((Action)FillList);
        }

        private void FillList()
        {
            listPending = false;
            var d = app.HostDocument;
            filling = true;
            list.BeginUpdate();
            list.Items.Clear();
            foreach (HostLayer l in d.HostLayers)
                Row(l.Key, "Layer", l.Name, l.Visible ? "visible" : "hidden", l);
            foreach (var g in d.HostGraphicsCollection.ToArray())
            {
                var row = Row(g.Key, (g as HostGraphicObject)?.TypeName ?? g.GraphicObjectType.ToString(), Convert.ToString(g.GetType().GetProperty("Name")?.GetValue(g, null)), Describe(g) + Highlight(d, g), g);
                row.Selected = d.HostGroup.Contains(g);
                // The faces, edges and vertices of a solid, which the add-ins pick too.
                if (g is HostSolid solid)
                    foreach (var x in solid.Entities)
                        Row("", HostSolidKinds.Name(x.Type), "", "of solid " + g.Key + ", tag " + x.Tag + Highlight(d, x), x).Selected = d.HostGroup.Contains(x);
            }
            // What an add-in has the host draw that is no object of the document (a preview).
            foreach (VisualAttribute a in d.HostVisualAttributes)
                if (a.Object is IGraphicObject g && !d.HostGraphicsCollection.Contains(g))
                    Row("", (g as HostGraphicObject)?.TypeName ?? g.GraphicObjectType.ToString(), Convert.ToString(g.GetType().GetProperty("Name")?.GetValue(g, null)), Describe(g) + " (drawn)", g);
            foreach (NCOutput o in d.MachineNCOutputs)
                Row("", "NC output", "", o.ToString(), o);
            foreach (ValvaFen.ITechnology t in d.HostTools)
                Row("", "Tool", (t as ValvaFen.Tool)?.ToolID, t.Name + " (" + t.TechnologyType + ")", t);
            foreach (EspritProperties.CustomProperty p in d.HostCustomProperties)
                Row("", "Property", p.Name, Convert.ToString(p.Value), p);
            foreach (HostSelectionSet s in d.HostSelectionSets)
                Row("", "SelectionSet", s.Name, s.Count + " objects", s);
            list.EndUpdate();
            filling = false;
        }

        private ListViewItem Row(string key, string type, string name, string details, object tag)
        {
            return list.Items.Add(new ListViewItem(new[] { key, type, name ?? "", details ?? "" }) { Tag = tag });
        }

        private static string Describe(IGraphicObject g)
        {
            string P(Esprit.Point p) => p == null ? "?" : string.Format("({0:0.###}, {1:0.###}, {2:0.###})", p.X, p.Y, p.Z);
            switch (g)
            {
                case HostPoint p: return P(p);
                case HostSegment s: return P(s.StartPoint) + " to " + P(s.EndPoint);
                case HostArc a: return "center " + P(a.CenterPoint) + " radius " + a.Radius + " from " + a.StartAngle + " to " + a.EndAngle;
                case HostCircle c: return "center " + P(c.CenterPoint) + " radius " + c.Radius;
                case HostOperation o: return (o.Technology as ValvaFen.ITechnology)?.TechnologyType + " on " + (o.Feature == null ? "no feature" : o.Feature.Key);
                case HostRuledFeature r when r.Inputs.Count > 0: return "cut " + r.CutSide + ", made from " + r.Inputs.Count + " objects";
                case HostCurve c when c.Count > 0: return c.Count + " elements from " + P(c.Extremity(espExtremityType.espExtremityStart)) + " to " + P(c.Extremity(espExtremityType.espExtremityEnd));
                case HostFeature f: return f.Count + " elements" + (f.Layer == null ? "" : ", layer " + f.Layer.Name);
                case HostSurface s when s.Origin != null: return s.Origin;
                case HostWorkCoordinate w: return "origin " + string.Format("({0}, {1}, {2})", w.HostPlane.X, w.HostPlane.Y, w.HostPlane.Z);
                default: return g.Layer == null ? "" : "layer " + g.Layer.Name;
            }
        }

        // An object the document draws highlighted (an add-in gave it a visual attribute).
        private static string Highlight(HostDocument d, object o) => d.HostVisualAttributes.Find(o) == null ? "" : " (highlighted)";

        // While an add-in's selection set is active, the prompt says what to pick.
        private void ShowPrompt(HostDocument d)
        {
            if (d.ActiveSelectionSet is HostSelectionSet s)
                app.HostOutputWindow.Text("Pick: " + (s.DigitizePrompt ?? "any object") + " (Esc ends the pick)");
            ScheduleList();
        }

        // Esc: the active selection set is told the pick was aborted and is no longer active.
        private void AbortPick()
        {
            if (app.HostDocument.ActiveSelectionSet is HostSelectionSet s)
            {
                s.FireOnAbort();
                app.HostDocument.ActiveSelectionSet = null;
            }
        }

        // While an add-in's selection set is active, a click on a row picks that object into it
        // (one its digitize mask refuses is reported).
        private void Pick(object o)
        {
            if (!(app.HostDocument.ActiveSelectionSet is HostSelectionSet active) || !(o is IGraphicObject || o is EspritSolids.SolidEntity) || active.Contains(o))
                return;
            Run(() =>
            {
                if (!active.Digitize(o))
                    app.HostOutputWindow.Text("Pick refused: " + o.GetType().Name.Replace("Host", "") + " " + ((o as IGraphicObject)?.Key ?? (o as EspritSolids.SolidEntity)?.Tag.ToString()) + " is not what is asked for.");
            });
        }

        // Selecting rows selects those objects in the document's group (its events tell the
        // add-ins); while an add-in's selection set is active, clicks pick instead.
        private void SelectInDocument()
        {
            if (filling || app.HostDocument.ActiveSelectionSet != null)
                return;
            var group = app.HostDocument.HostGroup;
            var wanted = list.SelectedItems.Cast<ListViewItem>().Select(i => i.Tag).Where(o => o is IGraphicObject || o is EspritSolids.SolidEntity).ToList();
            if (wanted.Count == group.Count && wanted.All(group.Contains))
                return;
            group.RemoveAll();
            foreach (var g in wanted)
                group.Add(g, Type.Missing);
        }
    }
}
