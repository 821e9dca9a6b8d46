// Stand-in for the grid's print document (Infragistics.Win.UltraWinGrid.UltraGridPrintDocument):
// prints the rows shown by the grid as a table, page by page.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>
    /// Unlike Infragistics' UltraGridPrintDocument, which prints the grid's print layout with its
    /// appearances, this stub draws its own plain table: only the first band's visible columns,
    /// shrunk to fit the page width, with any text too wide for a cell cut off.
    /// </summary>
    public class UltraGridPrintDocument : PrintDocument
    {
        private List<UltraGridRow> rows;
        private int next;
        private int page;

        public UltraGrid Grid { get; set; }
        public LogicalPageLayoutInfo LayoutInfo { get; set; }

        protected override void OnBeginPrint(PrintEventArgs e)
        {
            base.OnBeginPrint(e);
            rows = new List<UltraGridRow>();
            if (Grid != null) Collect(Grid.Rows, rows);
            next = 0;
            page = 0;
        }

        private static void Collect(RowsCollection coll, List<UltraGridRow> into)
        {
            foreach (UltraGridRow r in coll)
            {
                if (r.Hidden) continue;
                if (r.IsGroupByRow) { into.Add(r); Collect(((UltraGridGroupByRow)r).Rows, into); continue; }
                if (r.IsFilteredOut) continue;
                into.Add(r);
            }
        }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            page++;
            var g = e.Graphics;
            var area = e.MarginBounds;
            using (var font = new Font(Grid != null ? Grid.Font : SystemFonts.DefaultFont, FontStyle.Regular))
            using (var bold = new Font(font, FontStyle.Bold))
            {
                int lineH = (int)Math.Ceiling(font.GetHeight(g)) + 4;
                int y = area.Top;
                if (LayoutInfo != null && !string.IsNullOrEmpty(LayoutInfo.PageHeader))
                {
                    g.DrawString(LayoutInfo.PageHeader, bold, Brushes.Black, area.Left, y);
                    y += lineH * 2;
                }
                var band = Grid == null || Grid.DisplayLayout.Bands.Count == 0 ? null : Grid.DisplayLayout.Bands[0];
                var cols = band == null ? new List<UltraGridColumn>() : band.Columns.VisibleOrdered();
                int total = Math.Max(1, cols.Sum(c => Math.Max(20, c.Width)));
                float k = Math.Min(1f, (float)area.Width / total);
                var xs = new List<float>();
                float x = area.Left;
                foreach (var c in cols) { xs.Add(x); x += Math.Max(20, c.Width) * k; }
                for (int i = 0; i < cols.Count; i++)
                    DrawCell(g, cols[i].Header.Caption, bold, xs[i], y, Math.Max(20, cols[i].Width) * k);
                y += lineH;
                g.DrawLine(Pens.Black, area.Left, y - 2, area.Right, y - 2);
                while (next < rows.Count && y + lineH <= area.Bottom - lineH)
                {
                    var r = rows[next++];
                    if (r.IsGroupByRow) g.DrawString(((UltraGridGroupByRow)r).DescriptionText, bold, Brushes.Black, area.Left, y);
                    else
                        for (int i = 0; i < cols.Count; i++)
                        {
                            var col = r.Band == band ? cols[i] : r.Band.Columns.Find(cols[i].Key);
                            if (col == null) continue;
                            DrawCell(g, r.Cells[col].Text, font, xs[i], y, Math.Max(20, cols[i].Width) * k);
                        }
                    y += lineH;
                }
                string footer = LayoutInfo != null && !string.IsNullOrEmpty(LayoutInfo.PageFooter) ? LayoutInfo.PageFooter : "Page " + page;
                g.DrawString(footer.Replace("<#>", page.ToString()), font, Brushes.Black, area.Left, area.Bottom - lineH + 2);
            }
            e.HasMorePages = next < rows.Count;
        }

        // Mono's printing drops text laid out in a rectangle or clipped: a cell's text is cut to the
        // cell's width and drawn at a point.
        private static void DrawCell(Graphics g, string text, Font font, float x, float y, float width)
        {
            text = text ?? "";
            while (text.Length > 0 && g.MeasureString(text, font).Width > width)
                text = text.Substring(0, text.Length - 1);
            g.DrawString(text, font, Brushes.Black, x, y);
        }
    }
}
