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
                if (handle == 0)
                    handle = (icon ? bitmap.GetHicon() : bitmap.GetHbitmap()).ToInt32();
                return handle;
            }
        }

        public int Type => icon ? 3 : 1;
        public int Width => bitmap.Width;
        public int Height => bitmap.Height;
    }
}
