// Stand-in for the CAM host's editing pages that add-ins open through the document's GUI
// (technology, tool, machine setup) and the technology utility's Edit. The host's own pages are
// not rebuilt: a plain page lists the object's properties, and a technology's parameters as a
// table of CL code, name and value.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace CamHost
{
    public static class HostPages
    {
        public static void Watch(HostDocument d, IWin32Window owner)
        {
            d.HostGUI.Editing += (what, item) => Show(owner, what, item);
        }

        // True for OK.
        internal static bool Show(IWin32Window owner, string what, object item)
        {
            using (var page = new Form { Text = what, Size = new Size(460, 520), StartPosition = FormStartPosition.CenterParent, MinimizeBox = false, ShowInTaskbar = false })
            {
                var properties = new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = item, HelpVisible = false, ToolbarVisible = false };
                var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 34 };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK };
                buttons.Controls.Add(cancel);
                buttons.Controls.Add(ok);
                page.AcceptButton = ok;
                page.CancelButton = cancel;
                if (item is ValvaFen.ITechnology technology)
                {
                    var split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
                    split.Panel1.Controls.Add(properties);
                    split.Panel2.Controls.Add(Parameters(technology));
                    page.Controls.Add(split);
                }
                else
                    page.Controls.Add(properties);
                page.Controls.Add(buttons);
                return page.ShowDialog(owner) == DialogResult.OK;
            }
        }

        // The technology's parameters; a value typed in is set on the parameter.
        private static DataGridView Parameters(ValvaFen.ITechnology technology)
        {
            var grid = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
            grid.Columns.Add("ClCode", "CL code");
            grid.Columns.Add("Name", "Name");
            grid.Columns.Add("Value", "Value");
            grid.Columns[0].ReadOnly = true;
            grid.Columns[1].ReadOnly = true;
            foreach (ValvaFen.IParameter p in technology)
                grid.Rows[grid.Rows.Add(p.ClCode, p.Name, Convert.ToString(p.Value, CultureInfo.InvariantCulture))].Tag = p;
            grid.CellEndEdit += (s, e) =>
            {
                var p = (ValvaFen.IParameter)grid.Rows[e.RowIndex].Tag;
                p.Value = Convert.ToString(grid.Rows[e.RowIndex].Cells[2].Value, CultureInfo.InvariantCulture);
            };
            return grid;
        }
    }
}
