// Stand-in for the CAM host's API: the small namespaces (EspritComBase, EspritGraphicsIO, stdole)
// that the interop folders and the parts name but no file declares.
using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace EspritComBase
{
    public enum espFaultSeverity { espFaultSeverityWarning, espFaultSeverityError, espFaultSevere }

    // One fault a geometry operation reports.
    public interface ComFault
    {
        espFaultSeverity Severity { get; }
        string Description { get; }
    }

    public interface IComFaults : IEnumerable
    {
        int Count { get; }
        ComFault this[object Index] { get; }
    }

    [ComImport, Guid("6E3A2B14-5C21-4F0D-8E71-4B2A9C3D1E04"), CoClass(typeof(ComFaultsClass))]
    public interface ComFaults : IComFaults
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
        int Handle { get; }
        int Type { get; }
        int Width { get; }
        int Height { get; }
    }
}
