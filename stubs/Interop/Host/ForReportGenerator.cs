// Stand-in for the CAM host: what the report generator (019) needs of the document: the size of
// the pictures it saves (Configuration.BmpFile) and a copy of the document saved as a bitmap
// (SaveCopyAs with a .bmp name; the graphics window is not drawn here, so the picture is blank),
// and the cycle time of all operations.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace CamHost
{
    public class HostBmpFile : Esprit.BmpFile
    {
        public int Width { get; set; } = 640;
        public int Height { get; set; } = 480;
    }

    public partial class HostDocument
    {
        // A copy saved under a .bmp name is the picture of the graphics window, of the size the
        // configuration sets; answers whether it was one.
        private bool SavePicture(string FileName)
        {
            if (!string.Equals(Path.GetExtension(FileName), ".bmp", System.StringComparison.OrdinalIgnoreCase))
                return false;
            var size = HostApplication?.HostConfiguration.BmpFile ?? new HostBmpFile();
            using (var b = new Bitmap(System.Math.Max(1, size.Width), System.Math.Max(1, size.Height)))
            using (var file = File.Create(FileName))
                b.Save(file, ImageFormat.Bmp);
            return true;
        }
    }

    public partial class HostOperations
    {
        // The cycle time of the whole document: the sum of its operations' times, in seconds.
        public double TotalCycleTime
        {
            get
            {
                double total = 0;
                foreach (Esprit.Operation op in this)
                    total += op.CycleTime;
                return total;
            }
        }
    }
}
