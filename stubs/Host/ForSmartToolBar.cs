// Part of the CAM host stand-in: the application's visible toolbars (the host's and those the
// add-ins build through App.ToolBars) as tool strips under the menu. A button runs its command
// (the add-in's OnCommand); the host asks the add-ins for each command's state as it idles.
// Docked and floating toolbars are all shown, one under the other, by their top and left.
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EspritConstants;

namespace CamHost
{
    internal class ToolBarView
    {
        private readonly HostApplication app;
        private readonly Panel panel = new Panel { Dock = DockStyle.Top, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink };
        private readonly Timer timer = new Timer { Interval = 300 };
        private string shown = "";

        // The panel goes between the menu and the window's other controls.
        public static void Attach(Form form, HostApplication app)
        {
            var view = new ToolBarView(app);
            form.Controls.Add(view.panel);
            form.Controls.SetChildIndex(view.panel, 1);
            view.timer.Tick += (s, e) => view.Update();
            view.timer.Start();
            form.FormClosed += (s, e) => view.timer.Dispose();
        }

        private ToolBarView(HostApplication app)
        {
            this.app = app;
        }

        private HostToolBar[] Visible() => app.HostToolBars.Cast<HostToolBar>().Where(t => t.Visible).OrderBy(t => t.Top).ThenBy(t => t.Left).ToArray();

        private void Update()
        {
            var bars = Visible();
            string now = string.Join("|", bars.Select(t => t.Name + ":" + string.Join(",", t.Cast<HostToolBarControl>().Select(c => c.Type + c.Name + c.Command + c.SmallBitmap))));
            if (now != shown)
            {
                shown = now;
                panel.SuspendLayout();
                foreach (var old in panel.Controls.Cast<Control>().ToList())
                    old.Dispose();
                foreach (var bar in bars.AsEnumerable().Reverse())
                    panel.Controls.Add(Strip(bar));
                panel.ResumeLayout();
            }
            foreach (ToolStrip strip in panel.Controls)
                foreach (ToolStripItem item in strip.Items)
                    if (item.Tag is int command)
                    {
                        app.HostAddIn.QueryState(command, out bool enabled, out bool isChecked);
                        item.Enabled = enabled;
                        if (item is ToolStripButton b)
                            b.Checked = isChecked;
                    }
        }

        private ToolStrip Strip(HostToolBar bar)
        {
            var strip = new ToolStrip { Name = bar.Name, Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Visible };
            strip.Items.Add(new ToolStripLabel(bar.Name + ":") { ForeColor = SystemColors.GrayText });
            foreach (HostToolBarControl c in bar)
            {
                if (c.Type == espToolBarControl.espToolBarSeparator || c.Type == espToolBarControl.espSeperatorControl)
                {
                    strip.Items.Add(new ToolStripSeparator());
                    continue;
                }
                int command = c.Command;
                var button = new ToolStripButton(c.Name) { Tag = command, ToolTipText = c.ScreenTip ?? c.Name, DisplayStyle = ToolStripItemDisplayStyle.ImageAndText };
                string bitmap = c.SmallBitmap?.Replace('\\', '/').Replace("//", "/");
                if (bitmap != null && File.Exists(bitmap))
                    using (var image = Image.FromFile(bitmap))
                        button.Image = new Bitmap(image);
                button.Click += (s, e) =>
                {
                    try
                    {
                        app.RunCommand(command);
                    }
                    catch (Exception ex)
                    {
                        app.HostOutputWindow.Text("Error: " + ex.GetType().Name + ": " + ex.Message);
                    }
                };
                strip.Items.Add(button);
            }
            return strip;
        }
    }
}
