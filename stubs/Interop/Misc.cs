// Stand-in for the CAM host's API: the small namespaces (EspritComBase, EspritGraphicsIO, stdole)
// that the interop folders and the parts name but no file declares.
using System;
using System.Runtime.InteropServices;

namespace EspritComBase
{
    public interface ComFaults
    {
    }
}

namespace EspritGraphicsIO
{
    // A 128-bit mask, handed over as four words.
    public struct MASK128
    {
        public uint Mask0;
        public uint Mask1;
        public uint Mask2;
        public uint Mask3;
    }
}

namespace stdole
{
    // A picture as the host hands it out (an icon or bitmap).
    public interface IPictureDisp
    {
    }
}
