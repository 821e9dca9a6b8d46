// Stand-in for the pictures the CAM host hands out (stdole.IPictureDisp): blank bitmaps or icons
// whose handles the parts turn into images.
using System;
using System.Drawing;

namespace CamHost
{
    public class HostPicture : stdole.IPictureDisp
    {
        private readonly Bitmap bitmap;
        private readonly bool icon;
        private int handle;
        private bool handleMade;

        public HostPicture(int width, int height, bool icon)
        {
            bitmap = new Bitmap(Math.Max(1, width), Math.Max(1, height));
            this.icon = icon;
        }

        public Bitmap Bitmap => bitmap;

        // An HICON for an icon, an HBITMAP for a bitmap.
        public int Handle
        {
            get
            {
                // The handle is a 32-bit OLE handle. Where the graphics library's handle is a 64-bit
                // pointer that does not fit, the picture has none (0): turning it into an image then
                // fails with an exception instead of reading a cut pointer.
                if (!handleMade)
                {
                    long h = (icon ? bitmap.GetHicon() : bitmap.GetHbitmap()).ToInt64();
                    handle = h >= int.MinValue && h <= int.MaxValue ? (int)h : 0;
                    handleMade = true;
                }
                return handle;
            }
        }

        public int Type => icon ? 3 : 1;
        public int Width => bitmap.Width;
        public int Height => bitmap.Height;
    }
}
